' Normalizes the entry's quantity boxes, derives the signed change QTYCHK and the line total
' QTYCHK2 for the mode in Para2, and checks them against the Rs5 record found by RECN. The boxes
' are turned into numeric text first, so the later arithmetic on their Text works, and null record
' quantities are saved as 0. Depending on mode and on whether the shipped total would pass QTY,
' control moves on to PkItemAdd or PkItemAmd, or back to PkItemChoose or PiodrItemInput.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Sub ChkQty()
        Dim IM As Integer
        ' Covers Text10 through Text15: a blank or non-numeric box becomes 0, and a numeric one is
        ' rewritten through CDbl, so " 007" becomes "7".
        For IM = 0 To 5
            If Trim(Me.PanelText1.Controls("Text1" & IM).Text) <> "" Then
                If IsNumeric(Me.PanelText1.Controls("Text1" & IM).Text) = False Then
                    Me.PanelText1.Controls("Text1" & IM).Text = 0
                Else
                    Me.PanelText1.Controls("Text1" & IM).Text = CDbl(Me.PanelText1.Controls("Text1" & IM).Text)
                End If
            Else
                Me.PanelText1.Controls("Text1" & IM).Text = 0
            End If
        Next IM
        If Para2 = "AD" Then
            ' With both bounds set, the count is the inclusive span times Text12: Text10=3,
            ' Text11=7 and Text12=5 give (7-3+1)*5 = 25. Otherwise Text12 alone is used.
            If Me.Text11.Text <> 0 AndAlso Me.Text10.Text <> 0 Then
                QTYCHK = (Me.Text11.Text - Me.Text10.Text + 1) * Me.Text12.Text
                QTYCHK2 = (Me.Text11.Text - Me.Text10.Text + 1) * Me.Text12.Text
            Else
                QTYCHK = Me.Text12.Text
                QTYCHK2 = Me.Text12.Text
            End If
        End If
        If Para2 = "AM" Then
            If Me.Text11.Text <> 0 Then
                ' Subtracting OPKTQ leaves only the difference from the earlier quantity to add to
                ' TSHQTY below. QTYCHK2 keeps the full new amount, and only Text11 is tested here.
                QTYCHK = (Me.Text11.Text - Me.Text10.Text + 1) * Me.Text12.Text - OPKTQ
                QTYCHK2 = (Me.Text11.Text - Me.Text10.Text + 1) * Me.Text12.Text
            Else
                QTYCHK = Me.Text12.Text - OPKTQ
                QTYCHK2 = Me.Text12.Text
            End If
        End If
        If Para2 = "DL" Then
            If Me.Text11.Text <> 0 Then
                ' Both branches remove the whole earlier quantity OPKTQ and set the new line total
                ' to zero.
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            Else
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            End If
        End If
        If Para2 = "IN" Then
            If Me.Text11.Text <> 0 AndAlso Me.Text10.Text <> 0 Then
                QTYCHK = (Me.Text11.Text - Me.Text10.Text + 1) * Me.Text12.Text
                QTYCHK2 = (Me.Text11.Text - Me.Text10.Text + 1) * Me.Text12.Text
            Else
                QTYCHK = Me.Text12.Text
                QTYCHK2 = Me.Text12.Text
            End If
        End If
        ' Reloads the recordset and positions it on RECN, then saves any null quantity as 0 so the
        ' sums below never meet DBNull.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        If IsDBNull(Rs5.Fields("PSHQTY").Value) = True Then
            Rs5.Fields("PSHQTY").Value = 0
            Rs5.Update()
        End If
        If IsDBNull(Rs5.Fields("TSHQTY").Value) = True Then
            Rs5.Fields("TSHQTY").Value = 0
            Rs5.Update()
        End If
        If IsDBNull(Rs5.Fields("TARQTY").Value) = True Then
            Rs5.Fields("TARQTY").Value = 0
            Rs5.Update()
        End If
        If IsDBNull(Rs5.Fields("PARQTY").Value) = True Then
            Rs5.Fields("PARQTY").Value = 0
            Rs5.Update()
        End If
        If Para2 = "AD" Or Para2 = "IN" Then
            ' A nonzero PSHQTY that differs from QTYCHK triggers Rs5PiBqtyRenew; a zero PSHQTY is
            ' left alone.
            If (Rs5.Fields("PSHQTY").Value <> QTYCHK And Rs5.Fields("PSHQTY").Value <> 0) Then
                Call Rs5PiBqtyRenew()
            End If
        End If
        If Para2 = "AM" Then
            If (Rs5.Fields("PSHQTY").Value <> QTYCHK And Rs5.Fields("PSHQTY").Value <> 0) Then
                Call Rs5PiBqtyRenew()
            End If
        End If
        If Para2 = "DL" Then
            If Rs5.Fields("PSHQTY").Value <> QTYCHK And Rs5.Fields("PSHQTY").Value <> 0 Then
                Call Rs5PiBqtyRenew()
            End If
        End If
        If Para2 = "AD" Then '出貨單新增
            If Me.Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Call PkItemChoose()
                Else
                    Call PiodrItemInput()
                End If
            Else
                ' Rejects when the running total would pass QTY. With QTY=100, TSHQTY=80 and
                ' QTYCHK=25, the total is 105 and the message shows; with QTYCHK=20 it is exactly
                ' 100 and goes on to PkItemAdd.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                        Call PkItemChoose()
                    Else
                        Call PiodrItemInput()
                    End If
                Else
                    Call PkItemAdd()
                End If
            End If
        End If
        If Para2 = "AM" Then
            ' QTYCHK is net of OPKTQ, so raising a line from 20 to 30 with TSHQTY=80 and QTY=100
            ' tests 90 and passes.
            If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                Call PkItemChoose()
            Else
                Call PkItemAmd()
            End If
        End If
        If Para2 = "DL" Then
            ' With a non-negative OPKTQ, QTYCHK only lowers the sum, and the deletion is passed to
            ' PkItemAmd.
            If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                Call PkItemChoose()
            Else
                Call PkItemAmd()
            End If
        End If
        If Para2 = "IN" Then '出貨單新增
            ' Runs the same checks as AD, but a rejection returns to PkItemChoose.
            If Me.Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Call PkItemChoose()
                Else
                    Call PiodrItemInput()
                End If
            Else
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                        Call PkItemChoose()
                    Else
                        Call PiodrItemInput()
                    End If
                Else
                    Call PkItemAdd()
                End If
            End If
        End If
    End Sub

End Class
