' Handles keyboard work and saving for a panel of numbered Text3 boxes that edit the Rs6 record.
' The key handler trims long remark lines using the ExpOdrToHistory helper, recomputes discount
' and net amounts from the rate or amount box, and moves focus between boxes. The save button
' re-finds the record by EE, replaces nulls, copies the boxes into named fields and shows the
' discount values in the current DGd3 row. The key handler writes to whatever row Rs6 is on at the
' time, while save seeks the row again first.
Imports ADODB

Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves every box in the Text3 array, and each box's TabIndex is used as its index into
    ''' Text3.
    ''' </summary>
    Private Sub Text3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim TB3 As TextBox = sender
        ' Boxes above TabIndex 18 are the remark lines, and this length check runs on every key
        ' press in them, not only on Enter.
        If TB3.TabIndex > 18 Then
            ExpOdrToHistory.CHRTYPE = Trim(Text3(TB3.TabIndex).Text)
            ExpOdrToHistory.ChrChk()
            ' After ChrChk, the sum of CCHI and CENG is checked against 75, and the message says
            ' each Chinese character counts as 2.
            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                ' The kept length is 75 - CCHI/2 - 1, so with CCHI = 10 the first 69 characters
                ' are kept.
                Text3(TB3.TabIndex).Text = Mid(ExpOdrToHistory.CHRTYPE, 1, 75 - ExpOdrToHistory.CCHI / 2 - 1)
                Text3(TB3.TabIndex).Refresh()
            End If
        End If

        ' This runs when Enter, Down or Up is pressed in the rate or amount box, and each pass
        ' writes the record with Update.
        If (TB3.TabIndex = 6 Or TB3.TabIndex = 7) And (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up) Then
            ' A positive numeric rate in box 6 takes priority; otherwise the fixed amount in box 7
            ' is used, and a non-numeric amount counts as 0.
            If IsNumeric(Text3(6).Text) Then
                If Text3(6).Text > 0 Then
                    Rs6.Fields("DSCNT").Value = CDbl(Text3(6).Text) ''扣款率, 輸入時一定為數字
                    ' The amount is truncated with Int, so rate 5 on ODRAMT 1234 gives Int(61.7) =
                    ' 61 and NETAMT 1173.
                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Text3(6).Text) * Rs6.Fields("ODRAMT").Value / 100)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    ' A rate of zero or less is stored as 0, so the typed amount decides the
                    ' discount.
                    Rs6.Fields("DSCNT").Value = 0
                    If IsNumeric(Text3(7).Text) Then
                        Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    Else
                        Rs6.Fields("DSCNTAMT").Value = 0
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    End If
                End If
            Else
                Rs6.Fields("DSCNT").Value = 0
                ' A non-numeric rate is reset to 0 on screen as well as in the record.
                Text3(6).Text = 0
                If IsNumeric(Text3(7).Text) Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                End If
            End If
            ' Copies the stored values back so both boxes show what was saved, including any
            ' truncated amount.
            Text3(6).Text = Rs6.Fields("DSCNT").Value
            Text3(7).Text = Rs6.Fields("DSCNTAMT").Value
        End If
        If e.KeyCode = Keys.Enter Then
            ' Enter from box 48 wraps to box 0.
            If TB3.TabIndex < 48 Then
                ' Focus moves only when the control's Name matches "Text" plus its TabIndex, so a
                ' box named differently keeps focus.
                If TB3.Name = "Text" & TB3.TabIndex Then
                    If TB3.TabIndex > 17 Then
                        ' From the remark boxes, the next box is widened to 700 and the current
                        ' one narrowed to 350, so the focused line shows wider.
                        Text3(TB3.TabIndex + 1).Width = 700
                        Text3(TB3.TabIndex).Width = 350
                        If TB3.TabIndex <= 23 Then
                            ' For TabIndex 18 to 23 the 0 and 1 become False and True; at TabIndex
                            ' 20, Label3(46) is hidden and Label3(45) shown.
                            Label3(TB3.TabIndex + 26).Visible = 0
                            Label3(TB3.TabIndex + 25).Visible = 1
                        End If
                    End If
                    Text3(TB3.TabIndex + 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If
        ' Down works like Enter, except that at box 48 it stays on box 48 and does not wrap.
        If e.KeyCode = Keys.Down Then
            If TB3.TabIndex < 48 Then
                If TB3.Name = "Text" & TB3.TabIndex Then
                    If TB3.TabIndex > 17 Then
                        Text3(TB3.TabIndex + 1).Width = 700
                        Text3(TB3.TabIndex).Width = 350
                        If TB3.TabIndex <= 23 Then
                            Label3(TB3.TabIndex + 26).Visible = 0
                            Label3(TB3.TabIndex + 25).Visible = 1
                        End If
                    End If
                    Text3(TB3.TabIndex + 1).Focus()
                End If
            Else
                Text3(48).Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            ' Up moves to the box before, and at box 0 it stays there.
            If TB3.TabIndex > 0 Then
                If TB3.Name = "Text" & TB3.TabIndex Then
                    Text3(TB3.TabIndex - 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If

    End Sub

    Private Sub BtnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PanText3.Visible = False
        ' The recordset is re-read and then positioned by EE on the CODE index, so changes go to
        ' that row. If no row is found, nothing is written, but the panel stays hidden and the
        ' grid is still refreshed.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE)
        If Not Rs6.EOF Then
            ' Each null field is set to an empty string if its Type is 202, or to 0 otherwise, and
            ' is then saved at once.
            For i As Integer = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(i).Value) Then
                    If Rs6.Fields(i).Type = 202 Then
                        Rs6.Fields(i).Value = ""
                    Else
                        Rs6.Fields(i).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            '''補上 Rs6 與輸入欄位對映的程式
            Rs6.Fields("ODRNBR").Value = Text3(2).Text          ''        訂購單編號
            ' Each box goes to one fixed field. Boxes 0, 1 and 5 are not written, and boxes 19 to
            ' 48 fill RMK01 to RMK30 in order.
            Rs6.Fields("ODRDTE").Value = Text3(3).Text          ''        訂貨日
            Rs6.Fields("DELDTE").Value = Text3(4).Text          ''        交貨日
            Rs6.Fields("DSCNT").Value = Text3(6).Text           ''        扣款率
            Rs6.Fields("DSCNTAMT").Value = Text3(7).Text        ''        扣款
            Rs6.Fields("ADVAMT").Value = Text3(8).Text          ''        預付
            Rs6.Fields("UNPCNT").Value = Text3(9).Text          ''        未付
            Rs6.Fields("TAXPCNT").Value = Text3(10).Text        ''        稅
            Rs6.Fields("INARMK").Value = Text3(11).Text         ''          【ANXX】
            Rs6.Fields("OTINA").Value = Text3(12).Text          ''        其他
            Rs6.Fields("INBRMK").Value = Text3(13).Text         ''          【BNXX】
            Rs6.Fields("OTINB").Value = Text3(14).Text          ''        其他
            Rs6.Fields("OUTARMK").Value = Text3(15).Text        ''          【ANXX】
            Rs6.Fields("OTOUTA").Value = Text3(16).Text         ''        其他
            Rs6.Fields("OUTBRMK").Value = Text3(17).Text        ''          【BNXX】
            Rs6.Fields("OTOUTB").Value = Text3(18).Text         ''        其他
            Rs6.Fields("RMK01").Value = Text3(19).Text          ''        印至出貨單
            Rs6.Fields("RMK02").Value = Text3(20).Text          ''           NN
            Rs6.Fields("RMK03").Value = Text3(21).Text          ''          XXXX
            Rs6.Fields("RMK04").Value = Text3(22).Text
            Rs6.Fields("RMK05").Value = Text3(23).Text          ''           空白
            Rs6.Fields("RMK06").Value = Text3(24).Text          ''           件付
            Rs6.Fields("RMK07").Value = Text3(25).Text          ''           件付
            Rs6.Fields("RMK08").Value = Text3(26).Text          ''           件付
            Rs6.Fields("RMK09").Value = Text3(27).Text          ''           件付
            Rs6.Fields("RMK10").Value = Text3(28).Text          ''           件付
            Rs6.Fields("RMK11").Value = Text3(29).Text          ''           件退
            Rs6.Fields("RMK12").Value = Text3(30).Text          ''           件退
            Rs6.Fields("RMK13").Value = Text3(31).Text          ''           件退
            Rs6.Fields("RMK14").Value = Text3(32).Text          ''           件退
            Rs6.Fields("RMK15").Value = Text3(33).Text          ''           件退
            Rs6.Fields("RMK16").Value = Text3(34).Text          ''        印至驗收單
            Rs6.Fields("RMK17").Value = Text3(35).Text          ''           NN
            Rs6.Fields("RMK18").Value = Text3(36).Text          ''          XXXX
            Rs6.Fields("RMK19").Value = Text3(37).Text
            Rs6.Fields("RMK20").Value = Text3(38).Text          ''           空白
            Rs6.Fields("RMK21").Value = Text3(39).Text          ''           件付
            Rs6.Fields("RMK22").Value = Text3(40).Text          ''           件付
            Rs6.Fields("RMK23").Value = Text3(41).Text          ''           件付
            Rs6.Fields("RMK24").Value = Text3(42).Text          ''           件付
            Rs6.Fields("RMK25").Value = Text3(43).Text          ''           件付
            Rs6.Fields("RMK26").Value = Text3(44).Text          ''           件退
            Rs6.Fields("RMK27").Value = Text3(45).Text          ''           件退
            Rs6.Fields("RMK28").Value = Text3(46).Text          ''           件退
            Rs6.Fields("RMK29").Value = Text3(47).Text          ''           件退
            Rs6.Fields("RMK30").Value = Text3(48).Text          ''           件退
            ' This single Update saves all the copied box values together.
            Rs6.Update()
            ' Only the rate and amount are shown in the grid, in columns 6 and 7 of the selected
            ' row, so a current row must exist.
            DGd3.Item(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3.Item(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
        End If
        DGd3.Refresh()
    End Sub

End Class
