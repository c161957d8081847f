' Handles mouse and keyboard input for the numeric text boxes Text10 to Text117 inside PanelText1.
' It works out which option button, OptItem0 to OptItem4, fits the entered start, end and quantity
' values, and decides whether PageDown may go on to ChkQty. The click handlers and the navigation
' keys keep T1 set to the position of the active box, and the shared KeyDown handler builds the
' next box's name from T1 to move focus. Behaviour depends on Para2. IN and AD coerce the inputs
' and classify them through JudgeText1PkgType before validating. AM validates strictly, and DL
' calls ChkQty directly.
Imports ADODB
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets one of OptItem0 to OptItem4 by testing which of Text10, Text11 and Text13 to Text15 are
    ''' zero, and every rule requires Text20 and Text21 to be non-blank and Text12 to be at least 0.
    ''' The method only ever sets Checked to True, so when no rule matches, whichever option was
    ''' checked before is left as it was.
    ''' </summary>
    Sub JudgeText1PkgType()
        ' Non-numeric or blank entries become 0 first, so the numeric comparisons below always
        ' have a number to convert.
        If IsNumeric(Text10.Text) = False Then Text10.Text = 0
        If IsNumeric(Text11.Text) = False Then Text11.Text = 0
        If IsNumeric(Text12.Text) = False Then Text12.Text = 0
        If IsNumeric(Text13.Text) = False Then Text13.Text = 0
        If IsNumeric(Text14.Text) = False Then Text14.Text = 0
        If IsNumeric(Text15.Text) = False Then Text15.Text = 0
        ' A range whose start equals its end is collapsed to a single value by zeroing Text11. For
        ' example, 5 and 5 becomes 5 and 0, which then falls under the OptItem0 or OptItem1 rules
        ' instead of OptItem4.
        If CDbl(Text10.Text) = CDbl(Text11.Text) Then
            If Text11.Text = 0 Then
            Else
                Text11.Text = 0
            End If
        End If
        ' The five rules exclude each other, because OptItem4 needs Text11 non-zero and the other
        ' four need it zero. Some inputs match no rule at all, for example a non-zero Text10 with
        ' Text13 zero but Text14 non-zero.
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text <> 0 And Text11.Text <> 0 And Text12.Text >= 0 Then
            OptItem4.Checked = True
        End If
        '------------------ 一般包裝 , 或 分隔板旋轉 ------------------
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text <> 0 And Text11.Text = 0 And Text12.Text >= 0 And Text13.Text <> 0 Then
            OptItem0.Checked = True
        End If
        '------------------ 一般包裝 , 或 分隔板旋轉 ------------------
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text <> 0 And Text11.Text = 0 And Text12.Text >= 0 And Text13.Text = 0 And Text14.Text = 0 And Text15.Text = 0 Then
            OptItem1.Checked = True
        End If
        '------------------ 一般包裝 , 或 分隔板旋轉 ------------------
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text = 0 And Text11.Text = 0 And Text12.Text >= 0 And Text13.Text <> 0 And Text14.Text <> 0 And Text15.Text <> 0 Then
            OptItem3.Checked = True
        End If
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text = 0 And Text11.Text = 0 And Text12.Text >= 0 And Text13.Text = 0 And Text14.Text = 0 And Text15.Text = 0 Then
            OptItem2.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Each click stores the clicked box's position in T1: Text10 to Text19 give 0 to 9, and
    ''' Text110 to Text117 give 10 to 17. T1 changes only in these handlers and in KeyDown, so focus
    ''' reached any other way leaves it unchanged.
    ''' </summary>
    Private Sub Text10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text10.Click
        T1 = 0
        Text10.BackColor = Color.White
    End Sub
    Private Sub Text11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub
    Private Sub Text12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub
    Private Sub Text13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub
    Private Sub Text14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub
    Private Sub Text15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub
    Private Sub Text16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub
    Private Sub Text17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub
    Private Sub Text18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub
    Private Sub Text19_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub
    Private Sub Text110_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub
    Private Sub Text111_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub
    Private Sub Text112_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub
    Private Sub Text113_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub
    Private Sub Text114_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub
    Private Sub Text115_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub
    Private Sub Text116_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub
    Private Sub Text117_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub
    ''' <summary>
    ''' One handler serves all eighteen boxes and navigates from T1 rather than from sender. The
    ''' target name is "Text1" followed by T1 plus or minus one, because + binds tighter than &amp;.
    ''' With T1 = 3, Down gives "Text14". Enter and Down never move past Text17.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, _
Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown, Text117.KeyDown, Text116.KeyDown, Text115.KeyDown, Text114.KeyDown, Text113.KeyDown, Text112.KeyDown, Text111.KeyDown
        T1 = T1
        ' Any key in any of these boxes resets Text10's background, just as a click on Text10
        ' does.
        Text10.BackColor = Color.White
        If Para2 = "IN" Or Para2 = "AD" Then
            If e.KeyCode = Keys.Enter Then
                ' From T1 = 7 or above, Enter does not advance in this mode. It shows a message
                ' asking for PageDown and returns focus to Text10 with T1 reset to 0.
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' Down at or beyond position 7 parks focus on Text17, so pressing Down in
                    ' Text112 (T1 = 12) jumps back to Text17.
                    Text17.Focus()    '---- 固定箱數 ----
                    T1 = 7
                End If
            End If

            If e.KeyCode = Keys.Up Then
                ' Up steps back only from positions 1 to 7. From Text10, or from any box past
                ' Text17, it goes to Text10.
                If T1 > 0 And T1 < 8 Then
                    PanelText1.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                '------------------------------------------------------------------
                If IsNumeric(Text10.Text) = False Then Text10.Text = 0
                If IsNumeric(Text11.Text) = False Then Text11.Text = 0
                If IsNumeric(Text12.Text) = False Then Text12.Text = 0
                If CDbl(Text10.Text) = CDbl(Text11.Text) Then
                    If Text11.Text = 0 Then
                    Else
                        Text11.Text = 0
                    End If
                End If
                '----------------------------------------------------------------------
                JudgeText1PkgType()
                ' OptItem4 is the range case. Start and end must both be positive and start must
                ' not exceed end before ChkQty runs, so start 8 with end 3 only shows a message. A
                ' negative Text12 is reset to 0 here but left as it is in the other branches.
                If OptItem4.Checked = True Then
                    If Text10.Text > 0 Then
                        If Text11.Text > 0 Then
                            If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                If Text12.Text >= 0 Then
                                    ChkQty()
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
                    ' The remaining options are tested with separate Ifs. OptItem0 and OptItem1
                    ' need a positive start, while OptItem2, OptItem3 and OptItem5 to OptItem8
                    ' only need Text12 to be at least 0. JudgeText1PkgType never sets OptItem5 to
                    ' OptItem8, so that branch depends on their existing state.
                    If OptItem0.Checked = True Then
                        If Text10.Text > 0 Then
                            If Text12.Text >= 0 Then
                                ChkQty()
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
                                ChkQty()
                            Else
                                MsgBox("數量不能小於0")
                            End If
                        Else
                            MsgBox("起始箱數為負數或0")
                        End If
                    End If
                    If OptItem2.Checked = True Then
                        If Text12.Text >= 0 Then
                            ChkQty()
                        Else
                            MsgBox("數量不能小於0")
                        End If
                    End If
                    If OptItem3.Checked = True Then
                        If Text12.Text >= 0 Then
                            ChkQty()
                        Else
                            MsgBox("數量不能小於0")
                        End If
                    End If
                    If OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                        If Text12.Text >= 0 Then
                            ChkQty()
                        Else
                            MsgBox("數量不能小於0")
                        End If
                    End If
                End If
                '----------------------------------------------------------------------
            End If
        End If
        ' In AM and DL, Enter at T1 = 7 or above wraps straight to Text10 without a message. Up
        ' steps back from any T1 above 0, so from Text112 it goes to Text111, not to Text10 as in
        ' IN and AD.
        If Para2 = "AM" Or Para2 = "DL" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    PanelText1.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text17.Focus()   '---- 固定箱數 ----
                    T1 = 7
                End If
            End If

            ' AM validates without coercing. IsNumeric is checked before any conversion, and the
            ' first failing check shows a message and leaves before ChkQty. Start 5 with end 3
            ' stops at the order check. Start 0 with end 4 passes the order and sign checks but
            ' stops at the last one. An end of 0 skips both checks that depend on the end value.
            If e.KeyCode = Keys.PageDown Then
                If Para2 = "AM" Then
                    If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                        MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text11.Text <> 0 And Text10.Text <= 0 Then
                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                        Exit Sub
                    End If
                    ChkQty()
                Else
                    ' DL reaches ChkQty with no numeric, sign or order checks.
                    ChkQty()
                End If
            End If
        End If
    End Sub
    Private Sub BtnRs5Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRs5Up.Click

    End Sub
    Private Sub BtnRs5Down_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRs5Down.Click

    End Sub
    Private Sub TextRs5Seek_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextRs5Seek.KeyDown

    End Sub
    Private Sub BtnChRs5Size_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnChRs5Size.Click

    End Sub
    Private Sub DGd5_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DGd5.CellBeginEdit

    End Sub

    Private Sub DGd5_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellEndEdit

    End Sub
    Sub AAAAA()
    End Sub
    Private Sub DGd5_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGd5.MouseEnter

    End Sub

    Private Sub DGd5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGd5.MouseLeave

    End Sub
    Private Sub DGd5_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGd5.CellMouseClick

    End Sub

    Private Sub DGd5_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGd5.CellMouseEnter

    End Sub
    Sub HideBtnChAll()
    End Sub
    Private Sub BtnUnDo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUnDo.Click

    End Sub
    Private Sub BtnDoToPk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnDoToPk.Click

    End Sub

End Class
