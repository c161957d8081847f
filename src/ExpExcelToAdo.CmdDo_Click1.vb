' The form's main button dispatches on the mode string PIQT to an Excel-import routine, and its
' end button closes the form and brings EXPALL back. The PI and QT modes first require a document
' number, which passes through WildChrChk before CreatePiQtFile runs.
Partial Public Class ExpExcelToAdo
    Inherits System.Windows.Forms.Form

    Private Sub CmdDo_Click1(sender As Object, e As EventArgs) Handles CmdDo.Click
        ' These are separate If blocks rather than ElseIf, but PIQT is compared against distinct
        ' literals, so at most one branch runs per click.
        If PIQT = "CSXLSTOCSTMBARCODE" Then
            ExcelBarcodeToCstm()
        End If
        If PIQT = "FALIST" Then
        End If
        If PIQT = "CSXLSINPI" Then
            ' A blank number closes Rs5 and Conn5 and leaves the form without creating any file.
            If Trim(TextPiNo.Text) = "" Then
                MsgBox("PI 文件編號不能空白 !!!")
                Rs5.Close()
                Conn5.Close()
                Me.Close()
                EXPALL.Show()
            Else
                WCStr = Trim(TextPiNo.Text)
                WildChrChk()
                ' When WildChrChk sets WCChk to "R", its NewStr replaces the text box before
                ' CreatePiQtFile runs.
                If WCChk = "R" Then
                    MsgBox("你在編 P/I 編號時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    TextPiNo.Text = NewStr
                End If
                CreatePiQtFile()
            End If
        End If
        If PIQT = "CSXLSINQT" Then
            If Trim(TextPiNo.Text) = "" Then
                MsgBox(" QT 文件編號不能空白 !!!")
                Rs5.Close()
                Conn5.Close()
                RsOp5 = "N"
                Me.Close()
                EXPALL.Show()
            Else
                WCStr = Trim(TextPiNo.Text)
                WildChrChk()
                If WCChk = "R" Then
                    MsgBox("你在編 QT 編號時使用了 ~!@#$%^&*...等通用符號, 已經被改成 - 了 !!")
                    TextPiNo.Text = NewStr
                End If
                CreatePiQtFile()
            End If
        End If
        If PIQT = "FAXLSTOSTM" Then
            ' MFA is set from the trimmed Text80 value before CreateTempMfaFile is called.
            MFA = Trim(Text80.Text)
            CreateTempMfaFile()
        End If
        If PIQT = "WORKSHEET" Then
            CreateTempWorkSheet()
        End If
        If PIQT = "INSUR2" Then
        End If
    End Sub

    Private Sub CmdEnd_Click1(sender As Object, e As EventArgs) Handles CmdEnd.Click
        Me.Close()
        EXPALL.Show()
    End Sub

End Class
