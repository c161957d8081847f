' Checks the carton-range and quantity boxes on the packing form when Cmd21 is clicked, then sends
' the entry to an add, amend or parts-add routine chosen by the mode flags Para, Para2, InsertType
' and TXT1SHOW. Cmd21_Click picks a branch, and most branches end in ChkQty. ChkQty normalizes
' Text10 to Text15 and works out the quantity change into QTYCHK. It then re-reads the item record
' from Rs5 at RECN and refuses the entry when the shipped total would pass the ordered QTY. RECN,
' PKREC and OPKTQ are read here but never assigned, so they must already hold their values when
' the button is clicked.
Option Strict Off
Option Explicit On

Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Record number that ChkQty seeks in Rs5 through the ITMREC index.
    ''' </summary>
    Dim RECN As Object
    ''' <summary>
    ''' Quantity change that ChkQty computes and adds to TSHQTY for the order-limit check.
    ''' </summary>
    Dim QTYCHK As Object
    ''' <summary>
    ''' Copied back into TxtNbr0 before PkAmItemSeek whenever an amend entry fails validation, so
    ''' the seek reloads the same line.
    ''' </summary>
    Dim PKREC As Object
    ''' <summary>
    ''' Subtracted from the new total in AM mode and negated in DL mode, so QTYCHK becomes a
    ''' difference rather than a full total.
    ''' </summary>
    Dim OPKTQ As Object

    ''' <summary>
    ''' The mode flags choose the path; a validation message stops the flow without saving, while a
    ''' passing entry reaches ChkQty or one of the PkItem routines.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd21.Click
        ' With Para "PKAM" and Para2 "AD" or "IN", this block runs and the PKAM block further down
        ' also runs on the same click, leaving the parts add to this block.
        If Para = "PKAD" Or Para2 = "IN" Or Para2 = "AD" Then
            ' With InsertType "Y" the parts routine PkItemAddForParts is used; otherwise
            ' PkItemAdd.
            If InsertType = "Y" Then
                '按子項
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' When all ten boxes Text18 to Text117 are blank, Opt8True is cleared to
                        ' "N" before the add, so later clicks skip this branch until something
                        ' sets it back to "Y"; when any box has text, Opt8True stays "Y" and
                        ' Text1ReShow refreshes after the add.
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                Call PkItemAddForParts()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                Call PkItemAddForParts()
                                Call Text1ReShow()
                            End If
                        End If
                    End If
                End If
            Else
                '按子項
                If TXT1SHOW = "2" Then
                    ' Opt7True and Opt8True are tested separately, so when both are "Y" PkItemAdd
                    ' runs twice on one click.
                    If Opt7True = "Y" Then
                        If Opt7True = "Y" Then
                            Call PkItemAdd()
                        End If
                    End If
                    If Opt8True = "Y" Then
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                Call PkItemAdd()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                                End If
                                Call PkItemAdd()
                                Call Text1ReShow()
                            End If
                        End If
                    End If
                Else
                    ' Non-numeric boxes become 0 so the comparisons below, which rely on Option
                    ' Strict Off converting the text to Double, don't throw; for example "abc" in
                    ' Text12 becomes 0, passes the >= 0 test and is caught later in ChkQty.
                    If Not IsNumeric(Text10.Text) Then Text10.Text = 0
                    If Not IsNumeric(Text11.Text) Then Text11.Text = 0
                    If Not IsNumeric(Text12.Text) Then Text12.Text = 0
                    ' Only OptItem4 checks a full carton range (start > 0, end > 0, start <= end).
                    ' OptItem0 and OptItem1 check the start carton. OptItem0 to OptItem3 check the
                    ' end carton only when one is given. The other options check only the quantity.
                    If OptItem4.Checked Then
                        If Text10.Text > 0 Then
                            If Text11.Text > 0 Then
                                If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                    If Text12.Text >= 0 Then
                                        Call ChkQty()
                                    Else
                                        MsgBox("數量不能小於0")
                                    End If
                                Else
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                End If
                            Else
                                MsgBox("結束箱數為負數或0")
                            End If
                        Else
                            MsgBox("起始箱數為負數或0")
                        End If
                    Else
                        If OptItem0.Checked Then
                            ' Here an end carton of 0 means a single carton: start 5 with end 0
                            ' reaches ChkQty, start 5 with end 3 is rejected, and a start of 0 or
                            ' less is always rejected.
                            If Text10.Text > 0 Then
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf Text12.Text >= 0 Then
                                    Call ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            Else
                                MsgBox("起始箱數為負數或0")
                            End If
                        End If
                        If OptItem1.Checked Then
                            If Text10.Text > 0 Then
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf Text12.Text >= 0 Then
                                    Call ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            Else
                                MsgBox("起始箱數為負數或0")
                            End If
                        End If
                        If OptItem2.Checked Then
                            ' The start carton is checked only when an end carton is given: start
                            ' 0 with end 0 reaches ChkQty, while start 0 with end 4, or start 5
                            ' with end 3, is rejected.
                            If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                MsgBox("起始箱數沒有小等於於結束箱數")
                            ElseIf Text12.Text >= 0 Then
                                Call ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                        If OptItem3.Checked Then
                            If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                MsgBox("起始箱數沒有小等於於結束箱數")
                            ElseIf Text12.Text >= 0 Then
                                Call ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                        ' These options check only the quantity, so carton numbers pass through
                        ' unchecked.
                        If OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If Text12.Text >= 0 Then
                                Call ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                    End If
                End If
            End If
        End If
        If Para = "PKAM" Then
            ' Excluding IN and AD keeps the parts add from running a second time, because the
            ' first block already handled those values of Para2 on this click.
            If InsertType = "Y" And Not (Para2 = "IN" Or Para2 = "AD") Then
                '按子項
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                Call PkItemAddForParts()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                Call PkItemAddForParts()
                                Call Text1ReShow()
                            End If
                        End If
                    End If
                End If
            End If
            ' Para2 values other than AM and DL skip validation and go straight to PkItemAmd.
            If Para2 = "AM" Or Para2 = "DL" Then
                If Para2 = "DL" Then
                    ' In DL mode the quantity box is enabled and focused, and ChkQty is called
                    ' without the AM checks.
                    Text12.Enabled = True
                    Text12.Focus()
                End If
                If ExpTableStru.PINO = "" Then
                Else
                    If Para2 = "AM" Then
                        ' The numeric test comes first because the later tests call CDbl, which
                        ' throws on text. Each failure restores TxtNbr0 from PKREC and reseeks the
                        ' line. For example, start 0, end 3 and quantity 10 pass the first three
                        ' tests and fail the last.
                        If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then
                            MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                            TxtNbr0.Text = PKREC
                            Call PkAmItemSeek()
                        ElseIf Not Text11.Text = 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                            MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                            TxtNbr0.Text = PKREC
                            Call PkAmItemSeek()
                        ElseIf CDbl(Text10.Text) < 0 Or CDbl(Text11.Text) < 0 Or CDbl(Text12.Text) < 0 Then
                            MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                            TxtNbr0.Text = PKREC
                            Call PkAmItemSeek()
                        ElseIf Not Text11.Text = 0 And CDbl(Text10.Text) <= 0 Then
                            MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                            TxtNbr0.Text = PKREC
                            Call PkAmItemSeek()
                        Else
                            Call ChkQty()
                        End If
                    Else
                        Call ChkQty()
                    End If
                End If
            Else
                Call PkItemAmd()
            End If
        End If
    End Sub

    Sub ChkQty()
        Dim I As Integer
        For I = 0 To 5
            ' Text10 to Text15 are reached by name. Blank or non-numeric text becomes 0 and
            ' numeric text is rewritten as its Double value, so " 007" becomes "7" and the later
            ' "= 0" tests see a plain number.
            If Trim(Me.Controls("Text1" & I).Text) <> "" Then
                If Not IsNumeric(Me.Controls("Text1" & I).Text) Then
                    Me.Controls("Text1" & I).Text = 0
                Else
                    Me.Controls("Text1" & I).Text = CDbl(Me.Controls("Text1" & I).Text)
                End If
            Else
                Me.Controls("Text1" & I).Text = 0
            End If
        Next I
        If Para = "PKAD" Then
            If Not Text11.Text = 0 Then
                ' Inclusive carton count times the per-carton quantity: start 3, end 7 and
                ' quantity 12 give 5 × 12 = 60; with end 0 the quantity alone is used.
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                QTYCHK = Text12.Text
            End If
        End If
        If Para = "PKAM" Then
            If Para2 = "AM" Then
                If Not Text11.Text = 0 Then
                    ' Change relative to OPKTQ: the same range 3 to 7 at 12 with OPKTQ 40 gives 60
                    ' − 40 = 20, so only the increase counts against the order.
                    QTYCHK = ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)) - OPKTQ
                Else
                    QTYCHK = Text12.Text - OPKTQ
                End If
            End If
            If Para2 = "DL" Then
                If Not Text11.Text = 0 Then
                    ' Deleting removes OPKTQ from the total whatever the carton range, so both
                    ' branches give the same value.
                    QTYCHK = -OPKTQ
                Else
                    QTYCHK = -OPKTQ
                End If
            End If
            If Para2 = "AD" Or Para2 = "IN" Then
                If Not Text11.Text = 0 Then
                    QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Else
                    QTYCHK = Text12.Text
                End If
            End If
        End If
        ' Requery reloads current values before the check; the Index must be set before Seek,
        ' which moves to the first record whose ITMREC equals RECN.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN), ADODB.SeekEnum.adSeekFirstEQ)

        ' Null totals are written back as 0 so that TSHQTY + QTYCHK below adds numbers instead of
        ' carrying a null.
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
        If Para = "PKAD" Then
            ' Text12 is 0 here when it was blank, text or zero, since the loop above rewrote it;
            ' the user is sent back to PkItemChoose for IN and to PiNbrChs otherwise.
            If Text12.Text = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    Call PkItemChoose()
                Else
                    Call PiNbrChs()
                End If
            Else
                ' Limit check: QTY 100, TSHQTY 50 and QTYCHK 60 give 110 > 100, so the add is
                ' refused and the message shows 100 and 110.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                        Call PkItemChoose()
                    Else
                        Call PiNbrChs()
                    End If
                Else
                    Call PkItemAdd()
                End If
            End If
        End If
        If Para = "PKAM" Then
            If Para2 = "AM" Then
                ' A failed amend always returns to PkItemChoose, whatever the carton entries were.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    Call PkItemChoose()
                Else
                    Call PkItemAmd()
                End If
            End If
            If Para2 = "DL" Then
                ' Since QTYCHK is negative, a delete passes unless TSHQTY exceeds QTY by more than
                ' OPKTQ: TSHQTY 80, QTY 100 and OPKTQ 30 give 50, so it goes on to PkItemAmd.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    Call PkItemChoose()
                Else
                    Call PkItemAmd()
                End If
            End If
            ' Adding or inserting under PKAM follows the same zero-quantity and limit checks as
            ' PKAD.
            If Para2 = "AD" Or Para2 = "IN" Then
                If Text12.Text = 0 Then
                    MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                    If Para2 = "IN" Then
                        Call PkItemChoose()
                    Else
                        Call PiNbrChs()
                    End If
                Else
                    If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                        MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                        If Para2 = "IN" Then
                            Call PkItemChoose()
                        Else
                            Call PiNbrChs()
                        End If
                    Else
                        Call PkItemAdd()
                    End If
                End If
            End If
        End If
    End Sub
End Class
