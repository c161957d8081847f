' Checks the quantity entries on this form and works out how much an add, insert, amend or delete
' would change the shipped total. The mode comes from Para2. ChkQty first turns the boxes Text10
' to Text15 into numbers. From the start and end carton numbers and the per-carton quantity it
' then derives QTYCHK, the net change, and QTYCHK2, the gross quantity. Next it moves Rs5 to the
' record keyed by RECN and fills null totals with 0. It blocks the action when TSHQTY plus QTYCHK
' would exceed QTY, and otherwise calls PkItemAdd, PkItemAmd or PkItemChoose.
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the net change to the shipped total. Being Object, it takes whatever the late-bound
    ''' arithmetic on the text values returns.
    ''' </summary>
    Dim QTYCHK As Object

    Sub ChkQty()
        ' A blank or non-numeric entry becomes 0, and a numeric one is rewritten through CDbl, so
        ' the comparisons and products below always work on numbers.
        For l = 0 To 5
            If Trim(PanelText1.Controls.Item("Text1" & l).Text) <> "" Then
                If IsNumeric(PanelText1.Controls.Item("Text1" & l).Text) = False Then
                    PanelText1.Controls.Item("Text1" & l).Text = 0
                Else
                    PanelText1.Controls.Item("Text1" & l).Text = CDbl(PanelText1.Controls.Item("Text1" & l).Text)
                End If
            Else : PanelText1.Controls.Item("Text1" & l).Text = 0
            End If
        Next
        If Para2 = "AD" Then
            If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then
                ' With start 3, end 7 and 12 per carton this gives (7-3+1)*12 = 60. If either
                ' carton number is 0, only the quantity in Text12 counts.
                QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text
                QTYCHK2 = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "AM" Then
            If Text11.Text <> 0 Then
                ' Amend subtracts OPKTQ so QTYCHK holds only the difference. For example, 60 new
                ' minus 36 old gives 24, while QTYCHK2 stays 60.
                QTYCHK = ((Text11.Text - Text10.Text + 1) * Text12.Text) - OPKTQ
                QTYCHK2 = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text - OPKTQ
                QTYCHK2 = Text12.Text
            End If
        End If
        If Para2 = "DL" Then
            If Text11.Text <> 0 Then
                ' Delete takes off OPKTQ in both branches, whatever the carton numbers, and leaves
                ' QTYCHK2 at 0.
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            Else
                QTYCHK = -OPKTQ
                QTYCHK2 = 0
            End If
        End If
        If Para2 = "IN" Then
            If Text11.Text <> 0 AndAlso Text10.Text <> 0 Then
                QTYCHK = (Text11.Text - Text10.Text + 1) * Text12.Text
                QTYCHK2 = (Text11.Text - Text10.Text + 1) * Text12.Text
            Else
                QTYCHK = Text12.Text
                QTYCHK2 = Text12.Text
            End If
        End If
        ' Requery refreshes the data before Seek moves to the record on index ITMREC whose key
        ' equals RECN as a Double.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN))
        ' Each null total is set to 0 and saved so the additions below never meet DBNull.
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
            ' A zero here covers both a blank and a non-numeric entry, because the loop above
            ' turned both into 0.
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Text12.Focus()
                Else
                    Text12.Focus()
                End If
            ElseIf Text11.Text <> 0 AndAlso CDbl(Text11.Text) < CDbl(Text10.Text) Then
                MsgBox("終箱號不能小於起箱號 ! 請重來一次 !!")
                Text11.Focus()
            Else
                ' Rejects the entry when the shipped total plus this change would pass the ordered
                ' QTY. The message shows both figures, and focus goes back to the start box.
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

            If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                Text10.Focus()
            Else
                PkItemAmd()
            End If
        End If
        If Para2 = "DL" Then

            ' Here QTYCHK is -OPKTQ, so this branch runs only when TSHQTY minus OPKTQ still
            ' exceeds QTY. In that case PkItemChoose runs instead of PkItemAmd.
            If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)

                PkItemChoose()
            Else
                PkItemAmd()
            End If
        End If
        ' Insert repeats the add checks and also ends in PkItemAdd.
        If Para2 = "IN" Then
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Text12.Focus()
                Else
                    Text12.Focus()
                End If
            ElseIf Text11.Text <> 0 AndAlso CDbl(Text11.Text) < CDbl(Text10.Text) Then
                MsgBox("終箱號不能小於起箱號 ! 請重來一次 !!")
                Text11.Focus()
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
