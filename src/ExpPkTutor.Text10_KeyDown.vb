' Handles Enter, Up, Down and PageDown in the eighteen Text1 boxes (Text10–Text19 and
' Text110–Text117) of the packing form, moving focus between them and committing or validating the
' entry. The current position is kept only in T1: each move builds the target name as "Text1"
' followed by an index, focuses that box and sets T1 to the same index. Which boxes can be reached
' depends on the mode strings Para, Para2, InsertType and TXT1SHOW, on the Opt7True/Opt8True
' flags, and on which OptItem button is checked. PageDown passes the entry to PkItemAdd,
' PkItemAddForParts, ChkQty, PkItemAmd or PkAmItemSeek, some of them only after range checks on
' Text10–Text12.
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all eighteen boxes. It never reads sender, so the box that raised the key
    ''' is not known here and every move is worked out from T1 alone. T1 can therefore differ from
    ''' the box that really has focus, for example after a mouse click.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown, Text18.KeyDown, Text19.KeyDown
        T1 = T1
        ' The first block covers adding: Para "PKAD" or Para2 "IN"/"AD". VB's Or evaluates all
        ' three comparisons before combining them.
        If Para = "PKAD" Or Para2 = "IN" Or Para2 = "AD" Then
            If InsertType = "Y" Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' In parts mode, Enter walks forward through all eighteen boxes (indices
                        ' 0–17) and wraps from Text117 back to Text10.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                ' The name is built by concatenation. T1 = 9 gives "Text1" & 10 =
                                ' "Text110", which is why indices above 9 reach Text110–Text117.
                                ' The bound 17 keeps the name inside the existing controls.
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Up stops at Text10 and does not wrap, unlike Enter.
                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 Then
                                Me.Controls("Text1" & (T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Down stops at Text117 and does not wrap, unlike Enter.
                        If e.KeyCode = Keys.Down Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If
                        ' Keys.Next is PageDown. The test checks whether all ten boxes from Text18
                        ' through Text117 are blank after trimming.
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    ' The flag is cleared before PkItemAddForParts runs, so that
                                    ' call already sees "N", and later keys skip this whole
                                    ' Opt8True block.
                                    Opt8True = "N"
                                    Call PkItemAddForParts()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    Call PkItemAddForParts()
                                    ' When any of the ten boxes holds text, the flag stays "Y" and
                                    ' Text1ReShow runs after the add, so entry can continue in the
                                    ' same mode.
                                    Text1ReShow()
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' This branch is reached when InsertType is not "Y". TXT1SHOW "2" selects the
                ' flag-driven layouts; any other value selects the OptItem layouts further down.
                If TXT1SHOW = "2" Then
                    If Opt7True = "Y" Then
                        ' The label is rewritten on every key in this mode. It tells the user that
                        ' quantities were already entered on the main item, that only box number,
                        ' volume and weight are needed here, and that the contents must be
                        ' described in the 10 lines before pressing PageDown. Chr(13) & Chr(10)
                        ' breaks the lines.
                        LblExp20.Text = "你目前要做的是 [多樣裝多箱] 的裝箱明細, 數量已經在[主項]輸好了 !" & Chr(13) & Chr(10) & "所以你只要輸入箱號材積重量 ! 每一箱各裝了主項多少請勿必於此畫面的 10 行內敘述完 ! " & Chr(13) & Chr(10) & "箱號材積重量輸完後請點選 敘述第 1 行開始輸入敘述 ! 然後才按 PageDown 鍵 !"
                        ' In this mode Enter visits every box, Text11 and Text12 included. Down,
                        ' just below, jumps over Text12.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Down Then
                            ' Down skips index 2. For example T1 = 1 goes to Text13 with T1 = 3,
                            ' T1 = 0 goes to Text11, and T1 = 17 stays on Text117.
                            If T1 <> 1 And T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                If T1 = 1 Then
                                    Text13.Focus()
                                    T1 = 3
                                Else
                                    Text117.Focus()
                                    T1 = 17
                                End If
                            End If
                        End If
                        ' PageDown here calls PkItemAdd directly, with no blank check on the
                        ' description boxes.
                        If e.KeyCode = Keys.Next Then
                            If Opt7True = "Y" Then
                                Call PkItemAdd()
                            End If
                        End If
                    End If
                    ' This is a separate If, not an ElseIf. If both Opt7True and Opt8True are "Y",
                    ' both blocks act on the same key, and the second starts from the T1 left by
                    ' the first.
                    If Opt8True = "Y" Then
                        If e.KeyCode = Keys.Enter Then
                            ' Enter moves forward and skips Text12 (1 → 3). Once T1 reaches 17 or
                            ' more, Enter behaves like PageDown below and commits through
                            ' PkItemAdd.
                            If T1 <> 1 And T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                If T1 = 1 Then
                                    Text13.Focus()
                                    T1 = 3
                                Else
                                    ' Same ten-box blank test as the PageDown branch. When all are
                                    ' blank, the flag is cleared before PkItemAdd. Otherwise
                                    ' PkItemAdd is followed by Text1ReShow.
                                    If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                        If Opt8True = "Y" Then
                                            Opt8True = "N"
                                            Call PkItemAdd()
                                        End If
                                    Else
                                        If Opt8True = "Y" Then
                                            Call PkItemAdd()
                                            Text1ReShow()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If e.KeyCode = Keys.Up Then
                            ' Up also skips Text12 going backwards. T1 = 3 returns to Text11 with
                            ' T1 = 1, and T1 = 0 stays on Text10.
                            If T1 > 0 And T1 <> 3 Then
                                Me.Controls("Text1" & (T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                If T1 = 3 Then
                                    Text11.Focus()
                                    T1 = 1
                                Else
                                    Text10.Focus()
                                    T1 = 0
                                End If
                            End If
                        End If
                        If e.KeyCode = Keys.Down Then
                            If T1 <> 1 And T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                If T1 = 1 Then
                                    Text13.Focus()
                                    T1 = 3
                                Else
                                    Text117.Focus()
                                    T1 = 17
                                End If
                            End If
                        End If
                        If e.KeyCode = Keys.Next Then
                            ' Matches the Enter-at-the-end path above: cleared flag and a plain
                            ' add when all ten boxes are blank, otherwise an add followed by
                            ' Text1ReShow.
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                    Call PkItemAdd()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    If NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then
                                    End If
                                    Call PkItemAdd()
                                    Text1ReShow()
                                End If
                            End If
                        End If
                    End If
                Else
                    ' These layouts only use Text10–Text17 (indices 0–7). Each OptItem button
                    ' defines its own route through them, and each check is a separate If. If more
                    ' than one button were checked, a later block would act on the T1 already
                    ' moved by an earlier one.
                    If e.KeyCode = Keys.Enter Then
                        ' OptItem0: Enter goes 0 → 2, skipping Text11, then steps one at a time to
                        ' 7. At T1 = 7 the Else branch runs, because the inner test for 7 sits
                        ' inside T1 < 7.
                        If OptItem0.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & (T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 7 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        Me.Controls("Text1" & (T1 + 1)).Focus()
                                        T1 = T1 + 1
                                    End If
                                End If
                            Else
                                ' The message tells the user to press PAGEDOWN to go on. Focus
                                ' then returns to the first box and T1 resets to 0.
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' OptItem1 route: 0 → 2 → 6 → 7, so only Text10, Text12, Text16 and Text17
                        ' are visited. With T1 at 1, 3, 4 or 5, Enter does nothing.
                        If OptItem1.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & (T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        Me.Controls("Text1" & (T1 + 4)).Focus()
                                        T1 = T1 + 4
                                    Else
                                        If T1 = 6 Then
                                            Text17.Focus()
                                            T1 = 7
                                        Else
                                            If T1 = 7 Then
                                                Text10.Focus()
                                                T1 = 0
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' These five options use only Text12 and Text17. Enter from Text12 goes to
                        ' Text17. From anywhere else it returns to Text12 and then shows the
                        ' PAGEDOWN message.
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                            End If
                        End If
                        ' OptItem3 route: 0 → 2 → 3 → 4 → 5 → 7, skipping Text11 and Text16. T1 =
                        ' 1 or 6 does nothing.
                        If OptItem3.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & (T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 > 1 And T1 < 5 Then
                                        Me.Controls("Text1" & (T1 + 1)).Focus()
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        End If
                                    End If
                                End If
                            Else
                                ' Unlike the other options, OptItem3 wraps to Text12 rather than
                                ' Text10, because Text10 is not on its route.
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' OptItem4 visits all eight boxes in order. From Text17, Enter shows the
                        ' message and wraps to Text10.
                        If OptItem4.Checked Then
                            If T1 < 7 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If
                    ' Up retraces each option's Enter route backwards and never wraps.
                    If e.KeyCode = Keys.Up Then
                        If OptItem0.Checked Then
                            ' OptItem0: 2 → 0 mirrors the forward skip of Text11. Other indices
                            ' from 1 to 7 step back by one. Index 0, or anything 8 or above, lands
                            ' on Text10.
                            If T1 > 0 And T1 < 8 Then
                                If T1 = 2 Then
                                    Me.Controls("Text1" & (T1 - 2)).Focus()
                                    T1 = T1 - 2
                                Else
                                    If T1 = 0 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        Me.Controls("Text1" & (T1 - 1)).Focus()
                                        T1 = T1 - 1
                                    End If
                                End If
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' OptItem1 reverse route: 7 → 6 → 2 → 0, and 1 → 0. At 3, 4 or 5 Up does
                        ' nothing.
                        If OptItem1.Checked Then
                            If T1 > 0 And T1 < 8 Then
                                If T1 = 1 Then
                                    Me.Controls("Text1" & (T1 - 1)).Focus()
                                    T1 = T1 - 1
                                Else
                                    If T1 = 2 Then
                                        Me.Controls("Text1" & (T1 - 2)).Focus()
                                        T1 = T1 - 2
                                    Else
                                        If T1 = 6 Then
                                            Me.Controls("Text1" & (T1 - 4)).Focus()
                                            T1 = T1 - 4
                                        Else
                                            If T1 = 7 Then
                                                Text16.Focus()
                                                T1 = 6
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' The two-box options toggle on Up: Text17 goes to Text12, and any other
                        ' position goes to Text17.
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If T1 = 7 Then
                                Text12.Focus()
                                T1 = 2
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        If OptItem3.Checked Then
                            ' OptItem3: 7 → 5, skipping Text16. Indices 3–6 step back by one.
                            ' Index 2 or lower lands on Text12, which is the start of its route.
                            If T1 > 2 And T1 <= 7 Then
                                If T1 = 7 Then
                                    Text15.Focus()
                                    T1 = 5
                                Else
                                    Me.Controls("Text1" & (T1 - 1)).Focus()
                                    T1 = T1 - 1
                                End If
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' OptItem4 steps back one box at a time down to Text10.
                        If OptItem4.Checked Then
                            If T1 > 0 And T1 < 8 Then
                                Me.Controls("Text1" & (T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If
                    ' Down follows the same forward routes as Enter, but it stops on Text17
                    ' without a message instead of wrapping.
                    If e.KeyCode = Keys.Down Then
                        If OptItem0.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & (T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    Me.Controls("Text1" & (T1 + 1)).Focus()
                                    T1 = T1 + 1
                                End If
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        If OptItem1.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & (T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        Me.Controls("Text1" & (T1 + 4)).Focus()
                                        T1 = T1 + 4
                                    Else
                                        If T1 = 6 Then
                                            Text17.Focus()
                                            T1 = 7
                                        End If
                                    End If
                                End If
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' OptItem3 Down: 0 → 2 and 1 → 2, then 2 → 3 → 4 → 5 → 7. At T1 = 6 Down
                        ' does nothing.
                        If OptItem3.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & (T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 1 Then
                                        Me.Controls("Text1" & (T1 + 1)).Focus()
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        Else
                                            If T1 > 1 And T1 < 5 Then
                                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                                T1 = T1 + 1
                                            End If
                                        End If
                                    End If
                                End If
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        If OptItem4.Checked Then
                            If T1 < 7 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                    End If
                    ' PageDown validates before handing off to ChkQty. Going by the messages,
                    ' Text10 and Text11 hold the starting and ending box numbers and Text12 holds
                    ' the quantity.
                    If e.KeyCode = Keys.Next Then
                        If IsNumeric(Text10.Text) = False Then
                            ' A non-numeric box is overwritten with 0, which becomes the text "0".
                            ' The comparisons below, such as Text10.Text > 0, compare text with a
                            ' number; under late binding VB converts the text to a number, and the
                            ' non-numeric values were already replaced with "0".
                            Text10.Text = 0
                        End If
                        If IsNumeric(Text11.Text) = False Then
                            Text11.Text = 0
                        End If
                        If IsNumeric(Text12.Text) = False Then
                            Text12.Text = 0
                        End If
                        ' OptItem4 needs a full range: start > 0, end > 0, start <= end, and
                        ' quantity >= 0. Each failed test shows its own message and skips ChkQty.
                        If OptItem4.Checked Then
                            If Text10.Text > 0 Then
                                If Text11.Text > 0 Then
                                    ' Example: start 3, end 5, quantity 10 passes every test and
                                    ' calls ChkQty. Start 5 and end 3 fail here with the start/end
                                    ' order message.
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
                            ' OptItem0 and OptItem1 check only the start box and the quantity.
                            ' Text11 is not tested, and those layouts do not visit it.
                            If OptItem0.Checked Then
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
                            If OptItem1.Checked Then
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
                            ' OptItem2, OptItem3 and OptItem5–8 check only that the quantity is
                            ' not negative.
                            If OptItem2.Checked Then
                                If Text12.Text >= 0 Then
                                    Call ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            End If
                            If OptItem3.Checked Then
                                If Text12.Text >= 0 Then
                                    Call ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            End If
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
        End If
        ' This is a separate If from the add block above, so it is tested on every key, including
        ' after that block has already run.
        If Para = "PKAM" Then
            If InsertType = "Y" Then
                ' Same parts-mode navigation and PageDown handling as in the add block, reached
                ' here when Para is "PKAM".
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 Then
                                Me.Controls("Text1" & (T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Down Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & (T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                    Call PkItemAddForParts()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    Call PkItemAddForParts()
                                    Text1ReShow()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' This check sits outside the InsertType block. When both match, both act on the same
            ' key, the second starting from the T1 left by the first.
            If Para2 = "AM" Or Para2 = "DL" Then
                ' For "DL", Text12 is enabled and focused on every key before the handling below.
                ' T1 is not changed here, so the following move still starts from the old index.
                If Para2 = "DL" Then
                    Text12.Enabled = True
                    Text12.Focus()
                End If
                ' A non-empty PINO selects the short layout (Text10–Text18). Otherwise the full
                ' 0–17 layout below is used.
                If ExpTableStru.PINO <> "" Then
                    If e.KeyCode = Keys.Enter Then
                        ' Enter can go as far as Text18 (T1 = 8) before wrapping to Text10, while
                        ' Down stops at Text17 (T1 = 7). Up from 8 returns to 7.
                        If T1 < 8 Then
                            Me.Controls("Text1" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Me.Controls("Text1" & (T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        If T1 < 7 Then
                            Me.Controls("Text1" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text17.Focus()
                            T1 = 7
                        End If
                    End If
                    If e.KeyCode = Keys.Next Then
                        ' "AM" runs four checks in order and calls ChkQty only if all of them
                        ' pass. "DL" skips the checks.
                        If Para2 = "AM" Then
                            If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                                MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                                ' Every failed check ends the same way: TxtNbr0 is set from PKREC,
                                ' then PkAmItemSeek is called.
                                TxtNbr0.Text = PKREC
                                Call PkAmItemSeek()
                            Else
                                ' An ending box of 0 is accepted whatever the start. Otherwise the
                                ' end must not be below the start. For example start 5 with end 3
                                ' is rejected, but start 5 with end 0 passes this test.
                                If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                                    TxtNbr0.Text = PKREC
                                    Call PkAmItemSeek()
                                Else
                                    ' This runs after the order test, so start -3 with end 0
                                    ' passes the previous step and is rejected here.
                                    If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                        TxtNbr0.Text = PKREC
                                        Call PkAmItemSeek()
                                    Else
                                        ' A nonzero end needs a positive start. For example start
                                        ' 0 with end 5 passes both earlier tests and is rejected
                                        ' here.
                                        If Text11.Text <> 0 And Text10.Text <= 0 Then
                                            MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                            TxtNbr0.Text = PKREC
                                            Call PkAmItemSeek()
                                        Else
                                            Call ChkQty()
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' "DL" goes straight to ChkQty with no range checks.
                            Call ChkQty()
                        End If
                    End If
                Else
                    ' With PINO empty, all eighteen boxes are used.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 17 Then
                            Me.Controls("Text1" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            ' Here Enter past Text117 does not wrap. It calls PkItemAmd, so the
                            ' last Enter commits the amendment.
                            Call PkItemAmd()
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Me.Controls("Text1" & (T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        If T1 < 17 Then
                            Me.Controls("Text1" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text117.Focus()
                            T1 = 17
                        End If
                    End If
                    If e.KeyCode = Keys.Next Then
                        ' PageDown commits through PkItemAmd from any box, with no checks here.
                        Call PkItemAmd()
                    End If
                End If
            End If
        End If
    End Sub
End Class
