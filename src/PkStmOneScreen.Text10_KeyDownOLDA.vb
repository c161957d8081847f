' Moves focus through text boxes Text10 to Text117 in PanelText1 and checks box-number and
' quantity entries on PageDown. T1 holds the focused box's index; each key press reads it, picks
' the next index for the current mode, focuses the control named "Text1" plus that index and
' stores the new value, so T1 must track the real focus. Para2 picks an IN/AD or AM/DL path, and
' the mode flags, the checked OptItem and ExpTableStru.PINO choose an eighteen-box layout (indices
' 0 to 17) or an eight-box one (0 to 7). Accepted PageDown input goes to ChkQty, PkItemAddForParts
' or PkItemAmd.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles Return, Left, Right and PageDown (Keys.Next) for the grid. The two Para2 paths are
    ''' separate If blocks, but Para2 cannot match both the IN/AD pair and the AM/DL pair, so at
    ''' most one path runs for a key.
    ''' </summary>
    Private Sub Text10_KeyDownOLDA(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Runs on every key before any flag or OptItem state is read here. On the eight-box
        ' PageDown path it runs again after the box values are normalised.
        JudgeText1PkgType()
        If Para2 = "IN" Or Para2 = "AD" Then

            ' With InsertType "Y", TXT1SHOW "2" and Opt8True "Y", the eighteen-box layout uses
            ' plain stepping: Return and Right move forward one box and Left moves back one.
            If InsertType = "Y" Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' Return wraps around. For example, T1=9 focuses "Text110" and sets T1 to
                        ' 10, while at index 17 focus goes back to Text10 and T1 becomes 0.
                        If e.KeyCode = Keys.Return Then
                            If T1 < 17 Then
                                ' Boxes are found by name among the direct children of PanelText1,
                                ' so they must keep the names Text10 to Text117 and sit in that
                                ' panel. If a name is not found, the lookup gives Nothing and the
                                ' Focus call fails.
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Left does not wrap. At index 0 focus stays on Text10.
                        If e.KeyCode = Keys.Left Then
                            If T1 > 0 Then
                                PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Right stops at the last box, so at index 17 focus stays on Text117 and
                        ' T1 stays at 17.
                        If e.KeyCode = Keys.Right Then
                            If T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If

                        ' PageDown looks at the ten boxes Text18 to Text117 (indices 8 to 17). If
                        ' all are blank after trimming, Opt8True becomes "N", which switches off
                        ' this Opt8True navigation for later keys.
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                End If
                            Else
                                If Opt8True = "Y" Then
                                End If
                            End If
                        End If
                    End If
                End If
            Else
                ' With InsertType not "Y" and TXT1SHOW "2", the Opt7True and Opt8True blocks are
                ' separate Ifs. When both flags are "Y", one key is handled by both blocks, and
                ' the second starts from the T1 the first left behind.
                If TXT1SHOW = "2" Then
                    If Opt7True = "Y" Then
                        ' Return here does not skip any box. It steps from 0 to 17 and wraps to
                        ' Text10.
                        If e.KeyCode = Keys.Return Then
                            If T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Right skips index 2. From 1 it jumps to Text13 and T1 becomes 3; from 0
                        ' it goes to 1; at 17 it stays on Text117.
                        If e.KeyCode = Keys.Right Then
                            If T1 <> 1 And T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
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
                            If Opt7True = "Y" Then
                            End If
                        End If
                    End If
                    If Opt8True = "Y" Then

                        ' Return in this block also skips index 2 (1 goes to 3). At index 17 it
                        ' does not wrap. Instead it runs the same blank check on indices 8 to 17
                        ' that PageDown uses, and sets Opt8True to "N" when all those boxes are
                        ' empty.
                        If e.KeyCode = Keys.Return Then
                            If T1 <> 1 And T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                If T1 = 1 Then
                                    Text13.Focus()
                                    T1 = 3
                                Else

                                    If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                        If Opt8True = "Y" Then
                                            Opt8True = "N"
                                        End If
                                    Else
                                        If Opt8True = "Y" Then
                                        End If
                                    End If
                                End If

                            End If
                        End If
                        ' Left mirrors the skip. From 3 it goes back to Text11 (index 1), from 2
                        ' to 1, and at 0 it stays on Text10.
                        If e.KeyCode = Keys.Left Then
                            If T1 > 0 And T1 <> 3 Then
                                PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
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
                        If e.KeyCode = Keys.Right Then
                            If T1 <> 1 And T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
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
                        ' PageDown repeats the blank check on Text18 to Text117 and only changes
                        ' Opt8True. No other routine is called on this path.
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    If NETORSIN = "BIG" And TutorStatus = "Y" Then
                                    End If
                                End If
                            End If
                        End If


                    End If
                Else
                    ' When TXT1SHOW is not "2", the eight-box layout is used and the checked
                    ' OptItem decides which of indices 0 to 7 are visited. Each OptItem test is
                    ' its own If, so a T1 written by one test is what the next test sees.
                    If e.KeyCode = Keys.Return Then
                        ' For OptItem0, Return skips index 1: 0 goes to 2, then it steps by one up
                        ' to 7. At 7 a message asks for the PageDown key and focus wraps to
                        ' Text10.
                        If OptItem0.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    PanelText1.Controls("Text1" & CStr(T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 7 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                        T1 = T1 + 1
                                    End If
                                End If
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' OptItem1 visits only indices 0, 2, 6 and 7, in that order: 0 to 2 (+2),
                        ' 2 to 6 (+4), then 6 to Text17. At 7 or above, the PageDown message shows
                        ' and focus returns to Text10. From 1, 3, 4 or 5, Return changes neither
                        ' focus nor T1.
                        If OptItem1.Checked Then
                            If T1 < 7 Then

                                If T1 = 0 Then
                                    PanelText1.Controls("Text1" & CStr(T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        PanelText1.Controls("Text1" & CStr(T1 + 4)).Focus()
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
                        ' OptItem2, 5, 6, 7 and 8 use only two boxes, Text12 and Text17. Return
                        ' moves from index 2 to 7, and from any other index, 7 included, to 2.
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' OptItem3 goes 0 to 2, then 3, 4, 5, then jumps from 5 to Text17, passing
                        ' over 6. At 7 or above it goes back to Text12 rather than Text10, with no
                        ' message. From 1 or 6 nothing moves.
                        If OptItem3.Checked Then
                            If T1 < 7 Then

                                If T1 = 0 Then
                                    PanelText1.Controls("Text1" & CStr(T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 > 1 And T1 < 5 Then
                                        PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        End If
                                    End If
                                End If
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' OptItem4 steps through all eight boxes one at a time, for example 3 to
                        ' Text14. At 7 it shows the PageDown message and wraps to Text10.
                        If OptItem4.Checked Then
                            If T1 < 7 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If
                    ' Left follows each OptItem's Return order in reverse and never wraps forward.
                    If e.KeyCode = Keys.Left Then
                        ' For OptItem0, Left moves 2 back to Text10 (passing over 1), steps
                        ' indices 1 and 3 to 7 down by one, and sends 0 or anything above 7 to
                        ' Text10.
                        If OptItem0.Checked Then

                            If T1 > 0 And T1 < 8 Then
                                If T1 = 2 Then
                                    PanelText1.Controls("Text1" & CStr(T1 - 2)).Focus()
                                    T1 = T1 - 2
                                Else
                                    If T1 = 0 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                                        T1 = T1 - 1
                                    End If
                                End If
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' For OptItem1, Left walks 7 to 6, 6 to 2, 2 to 0 and 1 to 0. From 3, 4 or
                        ' 5 nothing moves, and 0 or 8 and above reset to Text10.
                        If OptItem1.Checked Then
                            If T1 > 0 And T1 < 8 Then
                                If T1 = 1 Then
                                    PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                                    T1 = T1 - 1
                                Else
                                    If T1 = 2 Then
                                        PanelText1.Controls("Text1" & CStr(T1 - 2)).Focus()
                                        T1 = T1 - 2
                                    Else
                                        If T1 = 6 Then
                                            PanelText1.Controls("Text1" & CStr(T1 - 4)).Focus()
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
                        ' For the two-box OptItems, Left uses the same pair as Return: 7 goes to
                        ' 2, and anything else goes to 7.
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            If T1 = 7 Then
                                Text12.Focus()
                                T1 = 2
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        ' For OptItem3, Left moves 7 to Text15 (passing over 6) and steps 3 to 6
                        ' down by one. Indices 0 to 2, or anything above 7, go to Text12, so focus
                        ' never lands left of index 2.
                        If OptItem3.Checked Then
                            If T1 > 2 And T1 <= 7 Then
                                If T1 = 7 Then
                                    Text15.Focus()
                                    T1 = 5
                                Else
                                    PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                                    T1 = T1 - 1
                                End If
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' For OptItem4, Left steps down one box at a time and stays on Text10 at
                        ' index 0.
                        If OptItem4.Checked Then
                            If T1 > 0 And T1 < 8 Then
                                PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If
                    ' Right follows each OptItem's Return order but stops on Text17 (index 7)
                    ' instead of showing the message and wrapping.
                    If e.KeyCode = Keys.Right Then
                        If OptItem0.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    PanelText1.Controls("Text1" & CStr(T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                    T1 = T1 + 1
                                End If
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        ' For OptItem1, Right goes 0 to 2 to 6 to 7. At 1, 3, 4 or 5 it does not
                        ' move.
                        If OptItem1.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    PanelText1.Controls("Text1" & CStr(T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        PanelText1.Controls("Text1" & CStr(T1 + 4)).Focus()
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
                        ' For OptItem3, Right sends both 0 and 1 to index 2, steps 2 to 4 up by
                        ' one, and jumps from 5 to 7. At 6 it does not move.
                        If OptItem3.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    PanelText1.Controls("Text1" & CStr(T1 + 2)).Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 1 Then
                                        PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        Else
                                            If T1 > 1 And T1 < 5 Then
                                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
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
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                    End If
                    ' PageDown first replaces any non-numeric start box (Text10), end box (Text11)
                    ' or quantity (Text12) with "0", so the CDbl calls below always receive
                    ' numeric text.
                    If e.KeyCode = Keys.Next Then
                        If Not IsNumeric(Text10.Text) Then Text10.Text = CStr(0)
                        If Not IsNumeric(Text11.Text) Then Text11.Text = CStr(0)
                        If Not IsNumeric(Text12.Text) Then Text12.Text = CStr(0)

                        ' If start and end are equal and nonzero, the end is cleared: 5 and 5
                        ' become 5 and 0, while 0 and 0 stay as they are.
                        If CDbl(Text10.Text) = CDbl(Text11.Text) Then
                            If CDbl(Text11.Text) <> 0 Then
                                Text11.Text = CStr(0)
                            End If
                        End If
                        JudgeText1PkgType()
                        ' OptItem4 needs a full range before ChkQty runs: start above 0, end above
                        ' 0, start not above end, and quantity at least 0. Each failed test shows
                        ' its own message. Only a negative quantity is changed (reset to 0).
                        ' Because of the equal-value rule above, start 5 with end 5 arrives here
                        ' as 5 and 0 and stops at the end-box message.
                        If OptItem4.Checked Then
                            If CDbl(Text10.Text) > 0 Then
                                If CDbl(Text11.Text) > 0 Then
                                    If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                        If CDbl(Text12.Text) >= 0 Then
                                            ChkQty()
                                        Else
                                            MsgBox("數量不能小於0")
                                            Text12.Text = CStr(0)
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
                            ' OptItem0 and OptItem1 check only the start box and the quantity, so
                            ' an end of 0 is accepted. For example, start 3, end 0 and quantity 12
                            ' goes on to ChkQty.
                            If OptItem0.Checked Then
                                If CDbl(Text10.Text) > 0 Then
                                    If CDbl(Text12.Text) >= 0 Then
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
                                    If CDbl(Text12.Text) >= 0 Then
                                        ChkQty()
                                    Else
                                        MsgBox("數量不能小於0")
                                    End If
                                Else
                                    MsgBox("起始箱數為負數或0")
                                End If

                            End If
                            ' OptItem2, OptItem3 and OptItem5 to 8 only require that the quantity
                            ' is not negative; the start box may be 0. Unlike OptItem4, a negative
                            ' quantity here is left in place after the message.
                            If OptItem2.Checked Then

                                If CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If
                            End If
                            If OptItem3.Checked Then

                                If CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If


                            End If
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
        End If
        ' The AM/DL path repeats the eighteen-box stepping of the insert layout when InsertType is
        ' "Y", TXT1SHOW is "2" and Opt8True is "Y".
        If Para2 = "AM" Or Para2 = "DL" Then
            If InsertType = "Y" Then

                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        If e.KeyCode = Keys.Return Then
                            If T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Left Then
                            If T1 > 0 Then
                                PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Right Then
                            If T1 < 17 Then
                                PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If
                        ' On PageDown, if Text18 to Text117 are all blank, Opt8True is set to "N"
                        ' and then PkItemAddForParts is called. If any of those boxes has text,
                        ' nothing happens.
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                    Call PkItemAddForParts()

                                End If
                            Else
                                If Opt8True = "Y" Then
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' This block sits outside the InsertType block, so it runs for every AM or DL key,
            ' after the block above. When both are active, one Return at T1=3 moves to 4 there and
            ' then to 5 here.
            If Para2 = "AM" Or Para2 = "DL" Then
                ' For DL, Text12 is enabled and focused on every key before the layout handling
                ' below, which may then move focus somewhere else.
                If Para2 = "DL" Then
                    Me.Text12.Enabled = True
                    Me.Text12.Focus()
                End If
                ' With a PINO the eight-box layout is used. Return goes up to index 7 before
                ' wrapping to 0, while Right stops at 7.
                If ExpTableStru.PINO <> "" Then
                    If e.KeyCode = Keys.Return Then
                        If T1 < 7 Then
                            PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Left Then
                        If T1 > 0 Then
                            PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Right Then
                        If T1 < 7 Then
                            PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text17.Focus()
                            T1 = 7
                        End If
                    End If
                    ' For AM, PageDown validates the boxes in order, and the first failure shows a
                    ' message and exits before ChkQty. DL skips these checks and goes straight to
                    ' ChkQty.
                    If e.KeyCode = Keys.Next Then
                        If Para2 = "AM" Then
                            If Not (IsNumeric(Text10.Text)) Or Not (IsNumeric(Text11.Text)) Or Not (IsNumeric(Text12.Text)) Then
                                MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                                ' A non-numeric entry restores TxtNbr0 from PKREC before leaving.
                                ' The end-before-start rejection just below leaves TxtNbr0 as it
                                ' is.
                                TxtNbr0.Text = PKREC
                                Exit Sub
                            End If
                            ' An end of 0 is allowed and means no end box. Otherwise start 3 with
                            ' end 2 is rejected, while 3 with 3 passes.
                            If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                                Exit Sub
                            End If
                            ' Any negative start, end or quantity is refused, and TxtNbr0 is
                            ' restored from PKREC.
                            If CDbl(Text10.Text) < 0 Or CDbl(Text11.Text) < 0 Or CDbl(Text12.Text) < 0 Then
                                MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                TxtNbr0.Text = PKREC
                                Exit Sub
                            End If

                            ' A nonzero end needs a start above 0, so start 0 with end 4 is
                            ' refused. Since negatives were already rejected, this only catches a
                            ' start of exactly 0.
                            If CDbl(Text11.Text) <> 0 And CDbl(Text10.Text) <= 0 Then
                                MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                TxtNbr0.Text = PKREC
                                Exit Sub
                            End If

                        End If
                        ' Reached by every AM entry that passed the checks above and by every DL
                        ' PageDown.
                        Call ChkQty()
                    End If
                Else
                    ' Without a PINO the eighteen-box layout is used. Return at index 17 calls
                    ' PkItemAmd instead of wrapping, and leaves T1 unchanged.
                    If e.KeyCode = Keys.Return Then
                        If T1 < 17 Then
                            PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Call PkItemAmd()
                        End If
                    End If

                    ' Left stops on Text10 at index 0, and Right below stops on Text117 at index
                    ' 17.
                    If e.KeyCode = Keys.Left Then
                        If T1 > 0 Then
                            PanelText1.Controls("Text1" & CStr(T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Right Then
                        If T1 < 17 Then
                            PanelText1.Controls("Text1" & CStr(T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text117.Focus()
                            T1 = 17
                        End If
                    End If
                    ' PageDown calls PkItemAmd from any box, without the numeric checks used when
                    ' a PINO is present.
                    If e.KeyCode = Keys.Next Then
                        Call PkItemAmd()
                    End If
                End If
            End If
        End If

    End Sub

End Class
