' Handles box selection, arrow/Enter navigation and PageDown submission for the numbered text
' boxes Text10–Text17 and Text18–Text117. The field T1 holds the index of the current box, so
' "Text1" & T1 rebuilds its control name within PanelText1. Click handlers set T1, and KeyDown
' reads T1 to move focus. On PageDown, Para2 selects the behaviour. For "IN"/"AD",
' JudgeText1PkgType first picks one OptItem from which boxes are zero, and that option decides
' which checks gate ChkQty. For "AM", a fixed set of checks runs before ChkQty, and for "DL"
' ChkQty is called directly.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    '=== (S) Text1001_Click
    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        ' T1 maps to the box name: 0 gives Text10 and 7 gives Text17. Text10 through Text17 all
        ' share this guard. While Text24 is blank, the click is refused: T1 is set to 1 and focus
        ' goes to Text21.
        T1 = 0
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
        If Trim(Text24.Text) = "" Then
            MsgBox("請先按 PageDown 鍵再來點此處 !!")
            T1 = 1
            Text21.Focus()
        End If
    End Sub
    Private Sub Text18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text18.Click
        ' Text18 onward only record their index, with no Text24 guard. Index 10 rebuilds
        ' "Text110", so the name concatenation stays consistent past 9.
        T1 = 8
    End Sub
    Private Sub Text19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub
    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub
    Private Sub Text111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub
    Private Sub Text112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub
    Private Sub Text113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub
    Private Sub Text114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub
    Private Sub Text115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub
    Private Sub Text116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub
    Private Sub Text117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub

    '====================================================
    Sub JudgeText1PkgType()
        ' Replacing non-numeric text with 0 lets the later comparisons convert these Text values
        ' to numbers implicitly without throwing; blank input becomes "0".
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
        ' An end box equal to the start box is cleared. For example, 5 and 5 leave Text11 at 0, so
        ' the entry is treated as a single box rather than a range.
        If CDbl(Text10.Text) = CDbl(Text11.Text) Then
            If Text11.Text <> 0 Then
                Text11.Text = 0
            End If
        End If
        ' The five tests are mutually exclusive. OptItem4 needs Text11 nonzero and the rest need
        ' it zero; then Text10 zero or not and Text13 zero or not split the other four. All five
        ' need Text20 and Text21 non-blank. If none match, no option is changed here.
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text <> 0 And Text11.Text <> 0 And Text12.Text <> 0 Then
            OptItem4.Checked = True
        End If
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text <> 0 And Text11.Text = 0 And Text12.Text <> 0 And Text13.Text <> 0 Then
            OptItem0.Checked = True
        End If
        ' Example: 10=5, 11=0, 12=3 and 13–15 all 0 selects OptItem1; the same values with 13=2
        ' select OptItem0 instead.
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text <> 0 And Text11.Text = 0 And Text12.Text <> 0 And Text13.Text = 0 And Text14.Text = 0 And Text15.Text = 0 Then
            OptItem1.Checked = True
        End If
        ' With Text10 and Text11 both 0, OptItem3 needs Text13–Text15 all nonzero and OptItem2
        ' needs them all zero. A mix such as 13=1, 14=0 matches neither.
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text = 0 And Text11.Text = 0 And Text12.Text <> 0 And Text13.Text <> 0 And Text14.Text <> 0 And Text15.Text <> 0 Then
            OptItem3.Checked = True
        End If
        If Trim(Text20.Text) <> "" And Trim(Text21.Text) <> "" And Text10.Text = 0 And Text11.Text = 0 And Text12.Text <> 0 And Text13.Text = 0 And Text14.Text = 0 And Text15.Text = 0 Then
            OptItem2.Checked = True
        End If
    End Sub
    '====== (E) Text1001_Click
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, _
    Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text111.KeyDown, Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text117.KeyDown, _
    Text116.KeyDown, Text115.KeyDown, Text114.KeyDown, Text113.KeyDown, Text112.KeyDown

        T1 = T1
        ' In these modes navigation only covers Text10 to Text17.
        If Para2 = "IN" Or Para2 = "AD" Then
            '== INOUT or AD 
            If e.KeyCode = Keys.Enter Then
                ' Enter example: T1=3 focuses Text14 and sets T1=4. From Text17, or any box with
                ' T1 of 7 or more, it prompts for PageDown and wraps to Text10.
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & (T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Right Then
                ' Right stops at Text17 instead of wrapping.
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & (T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text17.Focus()
                    T1 = 7
                End If
            End If
            If e.KeyCode = Keys.Left Then
                ' From T1=0 or any T1 of 8 or more, Left lands on Text10.
                If T1 > 0 And T1 < 8 Then
                    PanelText1.Controls("Text1" & (T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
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
                    If Text11.Text <> 0 Then
                        Text11.Text = 0
                    End If
                End If
                ' The option chosen here selects the checks below. ChkQty runs only when they
                ' pass; otherwise a message is shown and the entry stays as typed.
                Call JudgeText1PkgType()
                If OptItem4.Checked = True Then
                    ' The range case needs start and end both above 0 and start no greater than
                    ' end, e.g. 3 to 7. Because equal values were cleared just above, 5 to 5 fails
                    ' at the Text11 > 0 test if OptItem4 is still checked.
                    If Text10.Text > 0 Then
                        If Text11.Text > 0 Then
                            If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                If Text12.Text >= 0 Then
                                    Call ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                    ' Only this branch resets a negative quantity to 0.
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
                    ' These are separate Ifs, not ElseIf, so each checked option among them runs
                    ' its own checks.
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
                    ' OptItem5–OptItem8 are never chosen by JudgeText1PkgType; when one is
                    ' checked, only the quantity is checked.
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

        ' Enter here also reaches Text18: T1=7 moves to Text18, and any T1 of 8 or more wraps to
        ' Text10.
        If Para2 = "AM" Or Para2 = "DL" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 8 Then
                    PanelText1.Controls("Text1" & (T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Left Then
                ' Left steps back from any box with T1 above 0, e.g. Text110 (T1=10) goes to
                ' Text19.
                If T1 > 0 Then
                    PanelText1.Controls("Text1" & (T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Right Then
                ' Right is still capped at Text17, so from Text18 or later it jumps back to
                ' Text17.
                If T1 < 7 Then
                    PanelText1.Controls("Text1" & (T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text17.Focus()
                    T1 = 7
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                '=============(S) 20120817 增加 起始箱號一定要輸入數字
                If Para2 = "AM" Then
                    ' The numeric test must come first because the comparisons below convert the
                    ' text to numbers. On failure TxtNbr0 is restored from PKREC before exiting.
                    If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                        TxtNbr0.Text = PKREC
                        Exit Sub
                    End If
                    ' Text11=0 means there is no end box. For example, 5 then 3 is rejected while
                    ' 5 then 0 passes. This rejection leaves TxtNbr0 as it is.
                    If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                        MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                        TxtNbr0.Text = PKREC
                        Exit Sub
                    End If

                    ' A nonzero end box needs a positive start, so 0 then 5 is rejected.
                    If Text11.Text <> 0 And Text10.Text <= 0 Then
                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                        TxtNbr0.Text = PKREC
                        Exit Sub
                    End If

                End If
                ' Reached always for DL, and for AM only after all four checks pass.
                Call ChkQty()
            End If
        End If
    End Sub

End Class
