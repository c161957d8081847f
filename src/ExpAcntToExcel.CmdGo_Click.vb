' Shows an order-number prompt (a label plus a 14-character text box scaled by ScrRate and
' ScrRate2) and handles save and print-statistics clicks, each branching on PRTFORM. "CAC" routes
' to OdFaAcntSave and AmtPrt, while any other value routes to PaySave. When PORN is not Y, the
' print handler reports completion and calls CloseRsConn.
Imports ADODB
Imports JRO
Imports System.Data.SqlClient
Imports System.Math
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form
	Public Sub RcrdItemSeek()
        LblNbr(1).Visible = True
        LblNbr(1).AutoSize = True
        LblNbr(1).TextAlign = ContentAlignment.MiddleRight
        ' Vertical sizes use ScrRate and horizontal ones ScrRate2; the label spans 0–6500 and the
        ' text box starts at 6500.
        LblNbr(1).Top = ScrRate * 300
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 6500
        LblNbr(1).Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr(4).Visible = True
        TxtNbr(4).Top = ScrRate * 300
        TxtNbr(4).Left = ScrRate2 * 6500
        TxtNbr(4).Height = ScrRate * 300
        TxtNbr(4).Width = ScrRate2 * 2000
        TxtNbr(4).Text = ""
        TxtNbr(4).MaxLength = 14
        TxtNbr(4).Focus()
    End Sub
    '儲存前一筆資料
    Private Sub CmdSave_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If PRTFORM = "CAC" Then
            OdFaAcntSave()
        Else
            PaySave()
        End If
    End Sub

    '列印統計表
    Private Sub CmdGo_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If PRTFORM = "CAC" Then
            ' Only this branch trims PORN and accepts lowercase y; the other compares to "Y"
            ' exactly.
            If Trim(PORN) = "Y" Or Trim(PORN) = "y" Then
                If CaseType = "HKS" Then
                    ' For HKS, a trimmed Text5(5) of "3" skips printing.
                    If Trim(Text5(5).Text) = "3" Then
                    Else
                        AmtPrt()
                    End If
                Else
                    AmtPrt()
                End If
            Else
                MsgBox("處理好了 !!!! ")
                CloseRsConn()
                ' Closes this form, then shows EXPALL.
                Me.Close()
                EXPALL.Show()
            End If

        Else
            '列印統計表
            If PORN = "Y" Then
            Else
                MsgBox("處理好了 !!!! ")
                CloseRsConn()
            End If
        End If


    End Sub
End Class
