' Looks up order and quote records and sets up the on-screen prompts for entering order and
' sequence numbers on this form. ChkCstmOdrPrice seeks a record by number and replaces its null
' fields with stored defaults. It then copies the price, the last order number and four other
' values into module fields and text boxes, and reads a link address from a second recordset.
' RcrdItemSeek and LodrQtItmrecSeek place a prompt label beside an input box and set T1 to match
' the box they show. In tutor mode, RcrdItemSeek also fills in a sample number and starts a flash
' timer.
Imports ADODB

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Dim FSTPRT As Object
    ''' <summary>
    ''' ChkCstmOdrPrice fills these from fields OUP and ODRNBR and resets them to 0 and "" when no
    ''' record matches.
    ''' </summary>
    Dim MMOUP As Double, LastOdrNo As String

    Sub ChkCstmOdrPrice()
        ' The index is set after Requery and before Seek, because Seek searches on whatever index
        ' is current.
        rs3.Requery()
        rs3.Index = "NBR"
        rs3.Seek(Trim(ExpTableStru.MNBR))
        If rs3.EOF = False Then
            ' Each null field is set to "" if it is adVarWChar and to 0 otherwise, and written
            ' back with Update. Without this, the assignments below would receive DBNull.
            For I As Integer = 0 To rs3.Fields.Count - 1
                If IsDBNull(rs3.Fields(I).Value) Then
                    If rs3.Fields(I).Type = DataTypeEnum.adVarWChar Then
                        rs3.Fields(I).Value = ""
                    Else
                        rs3.Fields(I).Value = 0
                    End If
                    rs3.Update()
                End If
            Next
            MMOUP = rs3.Fields("OUP").Value
            LastOdrNo = rs3.Fields("ODRNBR").Value
            Text416.Text = rs3.Fields("PUDTE").Value
            Text417.Text = rs3.Fields("PQRAT").Value
            Text418.Text = rs3.Fields("PFCTY").Value
            Text420.Text = rs3.Fields("PCDTE").Value
        Else
            MMOUP = 0 : LastOdrNo = "" : Text416.Text = "" : Text417.Text = "" : Text418.Text = "" : Text420.Text = ""
        End If
        RsAuto.Requery()
        RsAuto.Index = "OURNBR"
        ' When no OURNBR match is found, Text1105 keeps whatever text it already had.
        RsAuto.Seek(ExpTableStru.MON)
        If RsAuto.EOF = False Then
            If IsDBNull(RsAuto.Fields("HPLINKADD").Value) Then
                Text1105.Text = ""
            Else
                Text1105.Text = Trim(RsAuto.Fields("HPLINKADD").Value)
            End If
        End If
    End Sub

    Private Sub CmdPrtA_Click() Handles CmdPrtA.Click
        If Para = "LQT" Then
            FSTPRT = "Y"
        End If
        If Para = "LODR" Then
            FSTPRT = "Y"
        End If
    End Sub

    Sub RcrdItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. For example, with
        ' ScrRate2 = 0.1 the label is 650 wide and TxtNbr4 starts 650 to the right, so the two sit
        ' side by side.
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        LblNbr1.Text = "請先輸入一個訂單號碼後, 按 ENTER 鍵 !  "
        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        TxtNbr4.Left = Me.Left + ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000
        ' In tutor status Y or X, the sample number depends on Para, and other Para values leave
        ' the text unchanged. Outside tutor mode the box is cleared.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If Para = "QTAM" Then
                TxtNbr4.Text = "PIC-QTTEST"
            End If
            If Para = "ODAM" Then
                TxtNbr4.Text = "PIC-PITEST"
            End If
            If Para = "PKAD" Then
                TxtNbr4.Text = "PIC-PITEST"
            End If
        Else
            TxtNbr4.Text = ""
        End If
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()
        ' T1 = 4 goes with TxtNbr4, while LodrQtItmrecSeek sets 5 with TxtNbr5.
        T1 = 4
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            LblExp20.Visible = True
            LblExp20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 100
            LblExp20.Left = Me.Left + ScrRate2 * 4500
            LblExp20.Height = ScrRate * 300
            If Para = "QTAM" Then
                LblExp20.Text = "步驟 2 : 輸入你要找的那張 報價單 號碼 !"
            End If
            If Para = "PKAD" Then
                LblExp20.Text = "步驟 2 : 輸入你要找的那張 P/I 號碼, 按 ENTER"
            End If
            ' TextFlash restarts at "0" and the timer ticks every 200 ms for the flashing step
            ' named in FlashObj.
            ExpBrarorexA.FlashObj = "RCRDITEMSEEK2"
            TextFlash.Text = "0"
            Timer1.Enabled = True
            Timer1.Interval = 200
            Timer1.Start()
        End If
    End Sub

    Sub LodrQtItmrecSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = Me.Left + ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        ' Para2 "IN" asks for the sequence number to insert before. Otherwise, ItmOrCsRec "CSREC"
        ' asks for the customer's original sequence number, and any other value asks for the order
        ' sequence number.
        If Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
        Else
            If ItmOrCsRec = "CSREC" Then
                LblNbr1.Text = "請輸入客戶原始序號後, 按 ENTER 鍵 !  "
            Else
                LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
            End If
        End If
        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 300
        TxtNbr5.Left = Me.Left + ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        TxtNbr5.MaxLength = 5
        T1 = 5
        TxtNbr5.Focus()
    End Sub

    Private Sub CmdOdQtSt0_Click(sender As Object, e As EventArgs)
        ' The button is picked from the last 11 characters of sender's string form, trimmed. For
        ' example, a string ending in " CmdOdQtSt0" yields "CmdOdQtSt0". When MAUT is "1", a
        ' message says the feature needs the professional edition or higher.
        If Trim(Mid(sender.ToString, Len(sender.ToString) - 10, 11)) = "CmdOdQtSt0" Then
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                StatuChkMark = "STATU"
                TxtROrTextC = "QTSTATU"
                LqtStatItemFind()
            End If
        End If
        If Trim(Mid(sender.ToString, Len(sender.ToString) - 10, 11)) = "CmdOdQtSt1" Then
            If MAUT = "1" Then
                MsgBox("此功能專業版以上才有")
            Else
                StatuChkMark = "STATU"
                TxtROrTextC = "ODSTATU"
                LOdStatItemFind()
            End If
        End If
    End Sub

End Class
