' Checks a quantity entry on the form against an order row in the ADODB recordset Rs5, then passes
' control to the routine for the current mode. Para2 holds the mode: AD, IN, AM or DL, leading to
' PkItemAdd or PkItemAmd, and for DL sometimes to PkItemChoose. The steps run in a fixed order:
' clean the text boxes, compute QTYCHK and QTYCHK2, place Rs5 on the row keyed by RECN, and
' compare against that row's QTY and TSHQTY. QTYCHK and QTYCHK2 are class-level values, set here
' before any of those routines is called.
Imports ADODB
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Sub ChkQty()
        Dim kki As Integer
        ' Text10 to Text15 in PanelText1 are found by name. Blank or non-numeric entries become 0,
        ' and numeric ones are rewritten through CDbl, so the arithmetic and the <> 0 tests below
        ' only see numbers.
        For kki = 0 To 5
            If Trim(PanelText1.Controls.Item("Text1" & kki).Text) <> "" Then
                If Not IsNumeric(PanelText1.Controls.Item("Text1" & kki).Text) Then
                    PanelText1.Controls.Item("Text1" & kki).Text = 0
                Else
                    PanelText1.Controls.Item("Text1" & kki).Text = CDbl(PanelText1.Controls.Item("Text1" & kki).Text)
                End If
            Else
                PanelText1.Controls.Item("Text1" & kki).Text = 0
            End If
        Next
        ' A range with both ends filled multiplies the count of numbers in it by the per-unit
        ' quantity. For example, Text10=3, Text11=7 and Text12=10 give (7-3+1)*10 = 50. If either
        ' end is 0, Text12 is used alone.
        If Para2 = "AD" Then
            If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "AM" Then
            If Text11.Text <> 0 Then
                ' The total is the same as in add mode, but QTYCHK subtracts OPKTQ, so it holds
                ' only the change from the earlier quantity. A new total of 50 with OPKTQ of 20
                ' gives QTYCHK 30 and QTYCHK2 50. Only Text11 decides which branch applies.
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text) - OPKTQ
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text - OPKTQ
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "DL" Then
            If Text11.Text <> 0 Then
                ' Deletion takes away the whole earlier quantity whatever the range holds, so both
                ' branches give the same values.
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            Else
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            End If
        End If
        If Para2 = "IN" Then
            If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                QTYCHK2 = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        ' The recordset is refreshed before the index is set and the RECN row is sought. The field
        ' reads below use whichever row the seek lands on.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
        ' Null counters are saved as 0 so the sums and comparisons below never work on DBNull.
        If IsDBNull(Rs5.Fields("PSHQTY").Value) Then
            Rs5.Fields("PSHQTY").Value = 0
            Rs5.Update()
        End If
        If IsDBNull(Rs5.Fields("TSHQTY").Value) Then
            Rs5.Fields("TSHQTY").Value = 0
            Rs5.Update()
        End If
        If IsDBNull(Rs5.Fields("TARQTY").Value) Then
            Rs5.Fields("TARQTY").Value = 0
            Rs5.Update()
        End If
        If IsDBNull(Rs5.Fields("PARQTY").Value) Then
            Rs5.Fields("PARQTY").Value = 0
            Rs5.Update()
        End If
        If Para2 = "AD" Or Para2 = "IN" Then
            If Rs5.Fields("PSHQTY").Value <> QTYCHK And Rs5.Fields("PSHQTY").Value <> 0 Then
            End If
        End If
        If Para2 = "AM" Then
            If Rs5.Fields("PSHQTY").Value <> QTYCHK And Rs5.Fields("PSHQTY").Value <> 0 Then
            End If
        End If
        If Para2 = "DL" Then
            If Rs5.Fields("PSHQTY").Value <> QTYCHK And Rs5.Fields("PSHQTY").Value <> 0 Then
            End If
        End If
        If Para2 = "AD" Then
            ' A zero or negative quantity is refused only when adding or inserting.
            If CDbl(Text12.Text) = 0 Or QTYCHK < 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Text12.Focus()
                Else
                    Text12.Focus()
                End If
            Else
                ' TSHQTY plus the change may not exceed the ordered QTY. With QTY 100, TSHQTY 60
                ' and QTYCHK 50, the sum 110 is refused, the message shows both figures, and focus
                ' returns to Text10.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                        Text10.Focus()
                    Else
                        Text10.Focus()
                    End If
                Else
                    PkItemAdd()
                End If
            End If
        End If
        If Para2 = "AM" Then
            ' QTYCHK is net of OPKTQ here, so a line can only grow by what is left of QTY after
            ' TSHQTY.
            If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                Text10.Focus()
            Else
                PkItemAmd()
            End If
        End If
        If Para2 = "DL" Then
            ' QTYCHK is -OPKTQ, so this branch is taken only if TSHQTY already exceeds QTY by more
            ' than OPKTQ. In that case control goes back to PkItemChoose; otherwise the deletion
            ' goes through PkItemAmd.
            If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                PkItemChoose()
            Else
                PkItemAmd()
            End If
        End If
        If Para2 = "IN" Then
            ' Insert mode applies the same zero-quantity and ordered-quantity checks as add mode
            ' and also ends in PkItemAdd.
            If CDbl(Text12.Text) = 0 Or QTYCHK < 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Text12.Focus()
                Else
                    Text12.Focus()
                End If
            Else
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                        Text10.Focus()
                    Else
                        Text10.Focus()
                    End If
                Else
                    PkItemAdd()
                End If
            End If
        End If
    End Sub
End Class
