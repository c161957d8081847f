' Handles the confirm click on a packing-item entry form and decides whether a line may be added,
' amended or deleted. The decision rests on the mode values Para and Para2 and on several "Y"/"N"
' flag strings. Parts lines are added directly. Carton entries are checked first: start carton in
' Text10, end carton in Text11 and per-carton quantity in Text12. ChkQty then turns the range into
' a quantity change, seeks the item row in Rs5 by RECN and tests TSHQTY plus that change against
' QTY, calling PkItemAdd or PkItemAmd when it fits and PkItemChoose or PiNbrChs when it does not.
' RECN, PKREC and OPKTQ are only read here, so they must already hold values before a click.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Item key; converted with CDbl and passed to Rs5.Seek to position on the row whose quantities
    ''' are tested.
    ''' </summary>
    Dim RECN As Object
    ''' <summary>
    ''' Quantity change computed by ChkQty and added to TSHQTY before the comparison with QTY. For
    ''' an amend it is the new total minus OPKTQ, and for a delete it is negative.
    ''' </summary>
    Dim QTYCHK As Object
    ''' <summary>
    ''' Copied back into TxtNbr0 before PkAmItemSeek whenever an amend entry fails validation, so
    ''' the stored line is shown again instead of being saved.
    ''' </summary>
    Dim PKREC As Object
    ''' <summary>
    ''' Subtracted from the new range total on amend and negated on delete, so only the difference
    ''' is checked against the ordered quantity.
    ''' </summary>
    Dim OPKTQ As Object

    ''' <summary>
    ''' Two independent blocks run in turn: one for Para "PKAD" or Para2 "IN"/"AD", one for Para
    ''' "PKAM". With Para "PKAM" and Para2 "IN" or "AD", both blocks are entered.
    ''' </summary>
    Private Sub Cmd21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd21.Click
        '檢查外箱標籤是否有按對
        If Para = "PKAD" Or Para2 = "IN" Or Para2 = "AD" Then
            ' When InsertType is "Y", this block only adds parts lines and does no carton or
            ' quantity check.
            If InsertType = "Y" Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' 如果不需要配件, 其他欄位又沒有值, OK, 照常pkitemAdd
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            ' Opt8True is cleared before the add, so a later click with these
                            ' fields still empty skips the branch. When any field has text, the
                            ' flag stays "Y" and Text1ReShow follows the add.
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                PkItemAddForParts()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                PkItemAddForParts()
                                Text1ReShow()
                            End If
                        End If
                    End If
                End If
            Else
                ' The Opt7True and Opt8True tests are separate Ifs, so one click can call
                ' PkItemAdd twice when both flags are "Y".
                If TXT1SHOW = "2" Then
                    If Opt7True = "Y" Then
                        If Opt7True = "Y" Then
                            PkItemAdd()
                        End If
                    End If
                    If Opt8True = "Y" Then
                        ' 如果不需要配件, 其他欄位又沒有值, OK, 照常pkitemAdd
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                PkItemAdd()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                PkItemAdd()
                                Text1ReShow()
                            End If
                        End If
                    End If
                Else
                    ' Blank or non-numeric entries become 0 so the CDbl calls below cannot fail on
                    ' text. An end carton of 0 is then read as a single carton.
                    If IsNumeric(Text10.Text) = False Then
                        Text10.Text = 0
                    End If
                    If IsNumeric(Text11.Text) = False Then
                        Text11.Text = 0
                    End If
                    If IsNumeric(Text12.Text) = False Then
                        Text12.Text = 0
                    End If
                    ' Only OptItem4 needs a full carton range with start > 0, end > 0 and start <=
                    ' end. OptItem0 and OptItem1 need a start carton. OptItem0 to OptItem3 check the
                    ' end carton only when one is given. The other options check only the quantity.
                    If OptItem4.Checked Then
                        ' Example: start 3 and end 5 pass. Start 5 and end 3 give the
                        ' start-above-end message, and a start of 0 is rejected before the end is
                        ' looked at.
                        If CDbl(Text10.Text) > 0 Then
                            If CDbl(Text11.Text) > 0 Then
                                If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                    If CDbl(Text12.Text) >= 0 Then
                                        ChkQty()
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
                            If CDbl(Text10.Text) > 0 Then
                                ' An end of 0 skips the order test, so start 4, end 0 and quantity
                                ' 10 go on to ChkQty.
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            Else
                                MsgBox("起始箱數為負數或0")
                            End If
                        End If
                        If OptItem1.Checked Then
                            If CDbl(Text10.Text) > 0 Then
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            Else
                                MsgBox("起始箱數為負數或0")
                            End If
                        End If
                        If OptItem2.Checked Then
                            ' The start carton matters only once an end is given. End 0 passes
                            ' with any start, but end 6 with start 0, or with start 7, gets the
                            ' same range message.
                            If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                MsgBox("起始箱數沒有小等於於結束箱數")
                            ElseIf CDbl(Text12.Text) >= 0 Then
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                        If OptItem3.Checked Then
                            If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                MsgBox("起始箱數沒有小等於於結束箱數")
                            ElseIf CDbl(Text12.Text) >= 0 Then
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                        ' Each option is tested with its own If rather than ElseIf, so every
                        ' checked option here triggers its own ChkQty call.
                        If OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If CDbl(Text12.Text) >= 0 Then
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        End If
                    End If
                End If
            End If
        End If
        If Para = "PKAM" Then                               '如果是訂單更改數量 . 入庫更改數量(入庫的話沒有退貨) .添加出貨單項目
            ' IN and AD are excluded because the first block has already run the parts add for
            ' those Para2 values.
            If InsertType = "Y" And Not (Para2 = "IN" Or Para2 = "AD") Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' 如果不需要配件, 其他欄位又沒有值, OK, 照常pkitemAdd
                        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                            If Opt8True = "Y" Then
                                Opt8True = "N"
                                PkItemAddForParts()
                            End If
                        Else
                            If Opt8True = "Y" Then
                                PkItemAddForParts()
                                Text1ReShow()
                            End If
                        End If
                    End If
                End If
            End If


            If Para2 = "AM" Or Para2 = "DL" Then
                ' A delete enables the quantity box and moves focus to it.
                If Para2 = "DL" Then
                    Text12.Enabled = True
                    Text12.Focus()
                End If
                ' With PINO empty, PkItemAmd is called with no range or quantity check.
                If Not PINO = "" Then
                    If Para2 = "AM" Then
                        ' Every failed check below puts PKREC back in TxtNbr0 and calls
                        ' PkAmItemSeek, so the entry is reloaded rather than amended.
                        If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then
                            MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                            TxtNbr0.Text = PKREC
                            PkAmItemSeek()
                        Else
                            If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                                TxtNbr0.Text = PKREC
                                PkAmItemSeek()
                            Else
                                If CDbl(Text10.Text) < 0 Or CDbl(Text11.Text) < 0 Or CDbl(Text12.Text) < 0 Then
                                    MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                    TxtNbr0.Text = PKREC
                                    PkAmItemSeek()
                                Else
                                    ' Example: start 0 with end 4 is rejected, since a range needs
                                    ' a real start carton. Start 0 with end 0 passes.
                                    If CDbl(Text11.Text) <> 0 And CDbl(Text10.Text) <= 0 Then
                                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                        TxtNbr0.Text = PKREC
                                        PkAmItemSeek()
                                    Else
                                        ChkQty()
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' A delete goes straight to ChkQty, because its change comes from OPKTQ
                        ' rather than from the boxes.
                        ChkQty()
                    End If
                Else
                    PkItemAmd()             '如果是空白的話 .....
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Normalises the entry boxes, derives QTYCHK from the carton range and the mode, and loads the
    ''' item row. It then either proceeds with the add or amend, or shows the order limit and
    ''' returns to a selection routine.
    ''' </summary>
    Sub ChkQty()
        Dim I As Integer
        ' Covers Text10 to Text15. Blank or non-numeric values become 0 and numeric ones are
        ' rewritten through CDbl, so "007" becomes "7".
        For I = 0 To 5
            If Not Trim(Me.Controls("Text1" & I).Text) = "" Then
                If IsNumeric(Me.Controls("Text1" & I).Text) = False Then
                    Me.Controls("Text1" & I).Text = 0
                Else
                    Me.Controls("Text1" & I).Text = CDbl(Me.Controls("Text1" & I).Text)
                End If
            Else
                Me.Controls("Text1" & I).Text = 0
            End If
        Next
        ' QTYCHK 為需要加入的量
        If Para = "PKAD" Then       '如果是盤點....
            ' 因為盤點的時候可能只輸入最後一箱的數量 ,例如......從 000001-000005  通數是 0 , 但你只打  000005 通數是 20 , 這個清下應該是 20
            If Not CDbl(Text11.Text) = 0 Then
                ' Inclusive carton count times per-carton quantity. Cartons 3 to 6 at 12 each give
                ' (6 - 3 + 1) * 12 = 48.
                QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
            Else
                ' An end carton of 0 means one carton, so the change is just the quantity box.
                QTYCHK = Text12.Text
            End If
        End If
        If Para = "PKAM" Then       '如果是訂單更改數量
            ' 如果是  入庫 , 更改數量 , 檢查所更改的數量小於資料庫的數量..... 但 QTYCHK 是為要變成的數量
            If Para2 = "AM" Then
                If Not CDbl(Text11.Text) = 0 Then
                    ' Example: cartons 1 to 4 at 10 each give 40. With OPKTQ at 25, QTYCHK is 15,
                    ' so only the extra 15 is tested against the order.
                    QTYCHK = ((CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)) - OPKTQ
                Else
                    QTYCHK = Text12.Text - OPKTQ
                End If
            End If
            If Para2 = "DL" Then
                If Not CDbl(Text11.Text) = 0 Then
                    ' A delete removes the line's whole earlier amount whatever the range, so the
                    ' check sees the total fall.
                    QTYCHK = -OPKTQ
                Else
                    QTYCHK = -OPKTQ
                End If
            End If

            If Para2 = "AD" Or Para2 = "IN" Then
                If Not CDbl(Text11.Text) = 0 Then
                    QTYCHK = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text12.Text)
                Else
                    QTYCHK = Text12.Text
                End If
            End If

        End If
        ' The recordset is requeried before the seek so the totals read below reflect the stored
        ' data.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(CDbl(RECN), 1)
        ' Null quantity columns are set to 0 and saved so the additions below never meet DBNull.
        If (IsDBNull(Rs5.Fields("PSHQTY").Value)) Then
            Rs5.Fields("PSHQTY").Value = 0
            Rs5.Update()
        End If
        If (IsDBNull(Rs5.Fields("TSHQTY").Value)) Then
            Rs5.Fields("TSHQTY").Value = 0
            Rs5.Update()
        End If
        If (IsDBNull(Rs5.Fields("TARQTY").Value)) Then
            Rs5.Fields("TARQTY").Value = 0
            Rs5.Update()
        End If
        If (IsDBNull(Rs5.Fields("PARQTY").Value)) Then
            Rs5.Fields("PARQTY").Value = 0
            Rs5.Update()
        End If
        If Para = "PKAD" Then
            ' A zero quantity is refused here even though the click handler allowed quantities of
            ' 0.
            If CDbl(Text12.Text) = 0 Then
                MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                If Para2 = "IN" Then
                    PkItemChoose()
                Else
                    PiNbrChs()
                End If
            Else
                ' Example: QTY 100, TSHQTY 70 and QTYCHK 48 give 118, which is over 100, so the
                ' line is refused and 118 is shown in the message.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    If Para2 = "IN" Then
                        PkItemChoose()
                    Else
                        PiNbrChs()
                    End If
                Else
                    PkItemAdd()
                End If
            End If
        End If
        If Para = "PKAM" Then
            If Para2 = "AM" Then
                ' On amend or delete, an over-limit result always returns to PkItemChoose,
                ' whatever Para2 is.
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    PkItemChoose()
                Else
                    PkItemAmd()
                End If
            End If
            If Para2 = "DL" Then
                If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                    MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                    PkItemChoose()
                Else
                    PkItemAmd()
                End If
            End If
            ' Same rules as the "PKAD" path, except that it leaves the method right after the
            ' zero-quantity message.
            If Para2 = "AD" Or Para2 = "IN" Then
                If CDbl(Text12.Text) = 0 Then
                    MsgBox("您沒有輸入數量或將數量輸成文字了 ! 請重來一次 !!")
                    If Para2 = "IN" Then
                        PkItemChoose()
                    Else
                        PiNbrChs()
                    End If
                    Exit Sub
                Else
                    If Rs5.Fields("TSHQTY").Value + QTYCHK > Rs5.Fields("QTY").Value Then
                        MsgBox("此單只訂了 " & Rs5.Fields("QTY").Value & ", 無法出 " & Rs5.Fields("TSHQTY").Value + QTYCHK)
                        If Para2 = "IN" Then
                            PkItemChoose()
                        Else
                            PiNbrChs()
                        End If
                    Else
                        PkItemAdd()
                    End If
                End If
            End If
        End If

    End Sub
End Class
