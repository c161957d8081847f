' Handles keyboard entry in a column of numbered text boxes, Text10 through Text117, inside
' PanelText1. Each box's Click handler stores its position in T1, and the shared KeyDown handler
' uses T1 to build the name of the next or previous box, so Return, Up and Down step through boxes
' 0 to 7. Which rules apply depends on Para2. For IN and AD, PageDown turns the inputs into
' numbers, runs JudgeText1PkgType to tick an option, checks the fields that option needs and then
' calls ChkQty. For AM and DL, PageDown sets AmDlPgnDwn and, for AM only, checks the box numbers
' before calling ChkQty.
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Text10–Text15 into numbers, then ticks at most one of OptItem0–OptItem4 according to
    ''' which fields are zero. The five conditions exclude each other on Text10, Text11 and Text13,
    ''' so no two can match. If none matches, for instance when Text20 or Text21 is blank or Text12
    ''' is negative, no option is changed and the earlier choice stands.
    ''' </summary>
    Public Sub JudgeText1PkgType()
        ' Any non-numeric text, including a blank box, becomes 0, so every field converts without
        ' failing in the numeric comparisons below.
        If IsNumeric(Text10.Text) = False Then
            Text10.Text = 0
        End If
        If IsNumeric(Text11.Text) = False Then
            Text11.Text = 0
        End If
        If IsNumeric(Text12.Text) = False Then
            Text12.Text = 0
        End If
        If IsNumeric(Text13.Text) = False Then
            Text13.Text = 0
        End If
        If IsNumeric(Text14.Text) = False Then
            Text14.Text = 0
        End If
        If IsNumeric(Text15.Text) = False Then
            Text15.Text = 0
        End If
        ' Equal start and end values count as a single box. For example, Text10 = 5 and Text11 =
        ' 5.0 compare equal as Double, so Text11 becomes 0 and the entry is then judged as one
        ' with no end value.
        If CDbl(Text10.Text) = CDbl(Text11.Text) Then
            If Not Text11.Text = 0 Then Text11.Text = 0
        End If
        '以上在確保中唸空白及數字存在
        If Not Trim(Text20.Text) = "" And Not Trim(Text21.Text) = "" And Not Text10.Text = 0 And Not Text11.Text = 0 And Text12.Text >= 0 Then OptItem4.Checked = True
        ' A nonzero Text11 selects OptItem4. When Text10 is set and Text11 is zero, OptItem0 is
        ' selected if Text13 is nonzero, or OptItem1 if Text13, Text14 and Text15 are all zero.
        ' For example, Text10 = 3, Text11 = 0, Text13 = 0, Text14 = 2 matches none of the five.
        If Not Trim(Text20.Text) = "" And Not Trim(Text21.Text) = "" And Not Text10.Text = 0 And Text11.Text = 0 And Text12.Text >= 0 And
                                 Not Text13.Text = 0 Then OptItem0.Checked = True
        '作業
        If Not Trim(Text20.Text) = "" And Not Trim(Text21.Text) = "" And Not Text10.Text = 0 And Text11.Text = 0 And Text12.Text >= 0 And Text13.Text = 0 And
                                 Text14.Text = 0 And Text15.Text = 0 Then OptItem1.Checked = True
        '预查
        If Not Trim(Text20.Text) = "" And Not Trim(Text21.Text) = "" And Text10.Text = 0 And Text11.Text = 0 And Text12.Text >= 0 And Not Text13.Text = 0 And
                                 Not Text14.Text = 0 And Not Text15.Text = 0 Then OptItem3.Checked = True
        ' When Text10 and Text11 are both zero, OptItem3 needs Text13, Text14 and Text15 all
        ' nonzero and OptItem2 needs all three zero, so a mix of zero and nonzero values matches
        ' neither.
        If Not Trim(Text20.Text) = "" And Not Trim(Text21.Text) = "" And Text10.Text = 0 And Text11.Text = 0 And Text12.Text >= 0 And Text13.Text = 0 And
                                 Text14.Text = 0 And Text15.Text = 0 Then OptItem2.Checked = True
    End Sub

    ''' <summary>
    ''' Clicking a box records its position in T1 so the KeyDown handler moves from there; only
    ''' Text10 also resets its background to white.
    ''' </summary>
    Private Sub Text10_Click(sender As Object, e As EventArgs) Handles Text10.Click
        T1 = 0
        Text10.BackColor = Color.White
    End Sub

    Private Sub Text11_Click(sender As Object, e As EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(sender As Object, e As EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(sender As Object, e As EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(sender As Object, e As EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(sender As Object, e As EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(sender As Object, e As EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(sender As Object, e As EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(sender As Object, e As EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(sender As Object, e As EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    Private Sub Text110_Click(sender As Object, e As EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(sender As Object, e As EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(sender As Object, e As EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(sender As Object, e As EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(sender As Object, e As EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(sender As Object, e As EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(sender As Object, e As EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    Private Sub Text117_Click(sender As Object, e As EventArgs) Handles Text117.Click
        T1 = 17
    End Sub

    ''' <summary>
    ''' Shared by all eighteen boxes. The target name is built as "Text1" &amp; (T1 + 1) because
    ''' &amp; binds looser than +, so T1 = 9 gives Text110. The lookup by key finds only boxes
    ''' placed directly in PanelText1 under those names.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles _
                     Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown,
                     Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown,
                     Text116.KeyDown, Text117.KeyDown
        T1 = T1
        Text10.BackColor = Color.White

        If Para2 = "IN" Or Para2 = "AD" Then
            If e.KeyCode = System.Windows.Forms.Keys.Return Then
                ' Return walks down boxes 0 to 7 only. From 7, or from any box above 7 reached by
                ' clicking, it shows the PageDown prompt and goes back to Text10.
                If T1 < 7 Then
                    PanelText1.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            '*******************
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                ' Down stops at Text17: from T1 = 7 or higher it stays on Text17 instead of moving
                ' further.
                If T1 < 7 Then
                    PanelText1.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text17.Focus()
                    T1 = 7
                End If
            End If
            '*********
            If e.KeyCode = System.Windows.Forms.Keys.Up Then
                ' Up moves back only from boxes 1 to 7. At 0, or from a clicked box numbered 8 or
                ' more, it jumps to Text10.
                If T1 > 0 And T1 < 8 Then
                    PanelText1.Controls.Item("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            '**************
            If e.KeyCode = 34 Then 'PageDown
                ' PageDown is key code 34. Text10–Text12 are made numeric and equal start and end
                ' values are collapsed here. JudgeText1PkgType then does the same for all six
                ' fields before picking the option tested below.
                If IsNumeric(Text10.Text) = False Then
                    Text10.Text = 0
                End If
                If IsNumeric(Text11.Text) = False Then
                    Text11.Text = 0
                End If
                If IsNumeric(Text12.Text) = False Then
                    Text12.Text = 0
                End If
                If CDbl(Text10.Text) = CDbl(Text11.Text) Then
                    If Not Text11.Text = 0 Then Text11.Text = 0
                End If

                '以上在確保輸入數字時，其存在性合理啊
                '判別進入當前作業，預約，配好，配多件，配少件
                '首先在全部輸入文字時(含空白)
                Call JudgeText1PkgType()
                '進行確認選項的符合性
                If OptItem4.Checked = True Then
                    ' OptItem4 needs 0 < Text10 <= Text11 and Text12 >= 0 before ChkQty runs. For
                    ' example, 2 to 6 with quantity 10 passes, while 6 to 2 shows the order
                    ' message. Only this branch resets a negative Text12 to 0.
                    If Text10.Text > 0 Then
                        If Text11.Text > 0 Then
                            If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                If Text12.Text >= 0 Then
                                    Call ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                    Text12.Text = 0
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
                    ' OptItem0 and OptItem1 need only a positive Text10 and a non-negative Text12,
                    ' while OptItem2, OptItem3 and OptItem5–OptItem8 check only Text12. Each
                    ' option is tested separately, so ChkQty runs once for each checked option
                    ' that passes.
                    If OptItem0.Checked = True Then
                        If Text10.Text > 0 Then
                            If Text12.Text >= 0 Then
                                Call ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        Else
                            MsgBox("起始箱數為負數或0")
                        End If
                    End If
                    If OptItem1.Checked = True Then
                        If Text10.Text > 0 Then
                            If Text12.Text >= 0 Then
                                Call ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        Else
                            MsgBox("起始箱數為負數或0")
                        End If
                    End If
                    If OptItem2.Checked = True Then
                        If Text12.Text >= 0 Then
                            Call ChkQty()
                        Else
                            MsgBox("數量不能小於0")
                        End If
                    End If
                    If OptItem3.Checked = True Then
                        If Text12.Text >= 0 Then
                            Call ChkQty()
                        Else
                            MsgBox("數量不能小於0")
                        End If
                    End If
                    ' OptItem5 to OptItem8 are not set by JudgeText1PkgType, so they take part
                    ' only when checked by other means before PageDown.
                    If OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                        If Text12.Text >= 0 Then
                            Call ChkQty()
                        Else
                            MsgBox("數量不能小於0")
                        End If
                    End If
                End If
            End If
        End If
        '以上輸入資料可信赖了
        If Para2 = "AM" Or Para2 = "DL" Then
            '*****************************************
            If e.KeyCode = System.Windows.Forms.Keys.Return Then
                ' In AM and DL mode, Return past box 7 goes back to Text10 without a prompt.
                If T1 < 7 Then
                    PanelText1.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            '*****************************************
            If e.KeyCode = System.Windows.Forms.Keys.Up Then
                ' Here Up moves back from any T1 above 0, so from a clicked box such as Text112
                ' (T1 = 12) it goes to Text111.
                If T1 > 0 Then
                    PanelText1.Controls.Item("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            '*******************
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                If T1 < 7 Then
                    PanelText1.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text17.Focus()
                    T1 = 7
                End If
            End If
            '
            If e.KeyCode = Keys.Next Then 'PageDown
                ' AmDlPgnDwn is set to "N" on each PageDown in AM or DL mode, before any check or
                ' ChkQty call.
                AmDlPgnDwn = "N"
                If Para2 = "AM" Then
                    ' AM checks in this order: all three fields numeric, a nonzero end not below
                    ' the start, no negatives, and a nonzero end requiring a positive start. The
                    ' first failure shows its message and stops. A Text11 of 0 skips both end
                    ' checks, so 3, 0, 5 passes, while 0, 4, 5 fails the last check and 5, 2, 5
                    ' fails the second.
                    If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                    Else

                        If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                            MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                        Else

                            If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                                MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")

                            Else
                                If Text11.Text <> 0 And Text10.Text <= 0 Then
                                    MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                Else
                                    Call ChkQty()
                                End If
                            End If
                        End If
                    End If
                Else
                    ' DL calls ChkQty without checking the fields.
                    Call ChkQty()
                End If
            End If
        End If
    End Sub

    Private Sub BtnChRs5Size_Click(sender As System.Object, e As System.EventArgs) Handles BtnChRs5Size.Click
    End Sub

    Private Sub BtnRs5Down_Click(sender As System.Object, e As System.EventArgs) Handles BtnRs5Down.Click
    End Sub

    Private Sub BtnRs5Up_Click(sender As System.Object, e As System.EventArgs) Handles BtnRs5Up.Click
    End Sub


    Private Sub TextRs5Seek_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextRs5Seek.KeyDown
    End Sub

    Private Sub DGd5_CellBeginEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGd5.CellBeginEdit
    End Sub

    Private Sub DGd5_CellEndEdit(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellEndEdit
    End Sub

    Sub AAAAA()
    End Sub

    Private Sub DGd5_MouseEnter(sender As System.Object, e As System.EventArgs) Handles DGd5.MouseEnter
    End Sub

    Private Sub DGd5_MouseLeave(sender As System.Object, e As System.EventArgs) Handles DGd5.MouseLeave
    End Sub

    Private Sub DGd5_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd5.CellMouseClick
    End Sub

    Private Sub DGd5_CellMouseEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellMouseEnter
    End Sub


    Sub HideBtnChAll()
    End Sub

    Private Sub BtnUnDo_Click(sender As System.Object, e As System.EventArgs) Handles BtnUnDo.Click
    End Sub

    Private Sub BtnDoToPk_Click(sender As System.Object, e As System.EventArgs) Handles BtnDoToPk.Click
    End Sub
End Class
