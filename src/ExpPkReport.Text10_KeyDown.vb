' Moves keyboard focus through a row of up to 18 text boxes and, on PageDown, checks their
' contents and passes them to the item-saving routines. Box names are built from "Text1" plus an
' index kept in the shared field T1, so T1 must match the focused box for each move to land on the
' right control. ProSinMdl01.Para and Para2, InsertType, TXT1SHOW, the Opt7True and Opt8True flags
' and the OptItem option buttons decide which boxes are reachable. They also decide which routine
' PageDown calls: PkItemAddForParts, PkItemAdd, ChkQty or PkItemAmd. Enter, Up, Down and PageDown
' are handled, and other keys change only the LblExp20 text in the Opt7True branch and the Text12
' focus in "DL" mode.
Partial Public Class ExpPkReport
    Inherits Form

    ''' <summary>
    ''' One handler serves all 18 boxes: Text10 to Text19 are indices 0 to 9, and Text110 to Text117
    ''' are indices 10 to 17. The sender is never read, so the current box is taken only from T1.
    ''' Each branch sets T1 together with its Focus call, and focus that arrives by any other route
    ''' leaves T1 as this method last set it.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown
        T1 = T1
        ' First section: runs for "PKAD", and for Para2 "IN" or "AD" whatever Para is.
        If ProSinMdl01.Para = "PKAD" Or ProSinMdl01.Para2 = "IN" Or ProSinMdl01.Para2 = "AD" Then
            ' InsertType "Y" with TXT1SHOW "2" and Opt8True "Y" is the parts layout, which uses
            ' every index from 0 to 17.
            If InsertType = "Y" Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then

                        ' Enter steps forward and wraps from 17 back to Text10 with T1 = 0.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                ' The + binds tighter than &, so the index is added before it is
                                ' joined to the text. With T1 = 9 the name is "Text1" & 10 =
                                ' "Text110", the box after Text19, and Me.Controls looks that name
                                ' up in the form's Controls collection.
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If

                        ' Up stops at Text10 rather than wrapping to the last box.
                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 Then
                                Me.Controls("Text1" & T1 - 1).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If

                        End If

                        ' Down stops at Text117 and, unlike Enter, never returns to the top.
                        If e.KeyCode = Keys.Down Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If

                        ' Keys.Next is the PageDown key. The blank test covers only indices 8 to
                        ' 17 (Text18 through Text117), and boxes 0 to 7 play no part in choosing
                        ' the path.
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                ' When all ten are blank, Opt8True is set to "N" before the save,
                                ' so later keys no longer enter this Opt8True branch. When any of
                                ' them has text, the flag stays "Y", Text1ReShow runs after
                                ' PkItemAddForParts, and the next PageDown takes this same path
                                ' again.
                                If Opt8True = "Y" Then
                                    'UPDATE ITEM PKPITEM PKITEM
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
            Else
                ' InsertType is not "Y" here. TXT1SHOW "2" gives the Opt7True and Opt8True
                ' layouts, and any other value gives the OptItem-driven layout over indices 0 to
                ' 7.
                If TXT1SHOW = "2" Then
                    ' The Opt7True branch rewrites LblExp20 on every key that reaches it,
                    ' including keys it does not otherwise act on. Up has no case in this branch.
                    If Opt7True = "Y" Then
                        LblExp20.Text = "你目前要做的是 [多樣裝多箱] 的裝箱明細, 數量已經在[主項]輸好了 !" + vbCrLf + "所以你只要輸入箱號材積重量 ! 每一箱各裝了主項多少請勿必於此畫面的 10 行內敘述完 ! " + vbCrLf + "箱號材積重量輸完後請點選 敘述第 1 行開始輸入敘述 ! 然後才按 PageDown 鍵 !"

                        ' Enter walks 0 to 17 and wraps back to Text10, the same as in the parts
                        ' layout.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If

                        ' Down skips index 2: from T1 = 1 it goes to Text13 with T1 = 3. From 17
                        ' or more it stays on Text117.
                        If e.KeyCode = Keys.Down Then
                            If T1 <> 1 And T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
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

                        ' PageDown saves through PkItemAdd with no blank-field test.
                        If e.KeyCode = Keys.Next Then
                            If Opt7True = "Y" Then
                                PkItemAdd()
                            End If
                        End If
                    End If
                    ' This is a separate If, not an ElseIf, so when Opt7True and Opt8True are both
                    ' "Y" both blocks act on the same key, and this one reads T1 as the first
                    ' block left it. Example: Enter on Text10 with both flags set moves to T1 = 1
                    ' in the Opt7True block, then here on to Text13 with T1 = 3.
                    If Opt8True = "Y" Then
                        ' Enter also skips index 2 going forward and does not wrap. At T1 of 17 or
                        ' more it runs the same blank test and PkItemAdd as PageDown instead of
                        ' moving focus.
                        If e.KeyCode = Keys.Enter Then
                            If T1 <> 1 And T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                If T1 = 1 Then
                                    Text13.Focus()
                                    T1 = 3
                                Else
                                    ' Same ten-box blank test as PageDown. If all are blank,
                                    ' Opt8True becomes "N" before PkItemAdd; otherwise PkItemAdd
                                    ' runs, then Text1ReShow, and the flag stays "Y".
                                    If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                        If Opt8True = "Y" Then
                                            'UPDATE ITEM PKPITEM PKITEM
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
                            End If
                        End If

                        ' Up mirrors the skip: from 3 it returns to Text11 with T1 = 1. At 0 it
                        ' stays on Text10.
                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 And T1 <> 3 Then
                                Me.Controls("Text1" & T1 - 1).Focus()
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

                        ' Down skips from 1 to 3 in the same way and holds at Text117 once T1
                        ' reaches 17.
                        If e.KeyCode = Keys.Down Then
                            If T1 <> 1 And T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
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


                        ' PageDown follows the parts layout's blank-test logic but saves through
                        ' PkItemAdd rather than PkItemAddForParts.
                        If e.KeyCode = Keys.Next Then
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    'UPDATE ITEM PKPITEM PKITEM
                                    Opt8True = "N"
                                    PkItemAdd()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                                    End If
                                    PkItemAdd()
                                    Text1ReShow()
                                End If
                            End If
                        End If
                    End If
                Else
                    ' In the OptItem layout each option button sets which of indices 0 to 7 Enter,
                    ' Up and Down visit. Every option is tested with its own If, in turn.
                    If e.KeyCode = Keys.Enter Then
                        ' OptItem0 Enter path is 0, 2, 3, 4, 5, 6, 7, skipping 1. From 7 or more
                        ' it shows a box asking for PageDown and returns to Text10.
                        If OptItem0.Checked = True Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & T1 + 2).Focus() ' GO Next
                                    T1 = T1 + 2
                                Else
                                    If T1 = 7 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                        T1 = T1 + 1
                                    End If
                                End If
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!", MsgBoxStyle.OkOnly)
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If

                        ' OptItem1 Enter path is 0, 2, 6, 7, then the PageDown prompt and a return
                        ' to Text10. From 1, 3, 4 or 5 no inner branch matches, so focus and T1
                        ' stay where they are.
                        If OptItem1.Checked = True Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & T1 + 2).Focus() ' GO Next
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        Me.Controls("Text1" & T1 + 4).Focus() ' GO Next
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
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!", MsgBoxStyle.OkOnly)
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If

                        ' OptItem2 and OptItem5 to OptItem8 use only Text12 and Text17. Enter
                        ' toggles between them, and from any other index it goes to Text12 with T1
                        ' = 2.
                        If OptItem2.Checked = True Or OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If

                        ' OptItem3 Enter path is 0, 2, 3, 4, 5, 7, skipping 1 and 6. From 7 or
                        ' more it goes back to Text12 with no prompt, and from 1 or 6 Enter does
                        ' nothing.
                        If OptItem3.Checked = True Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & T1 + 2).Focus() ' GO Next
                                    T1 = T1 + 2
                                Else
                                    If T1 > 1 And T1 < 5 Then
                                        Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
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

                        ' OptItem4 visits every index from 0 to 7 in order, then prompts for
                        ' PageDown and returns to Text10.
                        If OptItem4.Checked = True Then
                            If T1 < 7 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!", MsgBoxStyle.OkOnly)
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If

                    ' Up runs each option's Enter path in reverse.
                    If e.KeyCode = Keys.Up Then
                        ' For OptItem0, 2 goes back to 0 and other indices from 1 to 7 step back
                        ' one, so 3 reaches 2 and 1 reaches 0. T1 of 0, or 8 and above, goes to
                        ' Text10.
                        If OptItem0.Checked = True Then
                            If T1 > 0 And T1 < 8 Then
                                If T1 = 2 Then
                                    Me.Controls("Text1" & T1 - 2).Focus()
                                    T1 = T1 - 2
                                Else
                                    If T1 = 0 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        Me.Controls("Text1" & T1 - 1).Focus()
                                        T1 = T1 - 1
                                    End If
                                End If
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' For OptItem1, 7 goes to 6, 6 to 2, and both 2 and 1 go to 0. Indices 3,
                        ' 4 and 5 match no branch, so focus stays where it is.
                        If OptItem1.Checked = True Then
                            If T1 > 0 And T1 < 8 Then
                                If T1 = 1 Then
                                    Me.Controls("Text1" & T1 - 1).Focus()
                                    T1 = T1 - 1
                                Else
                                    If T1 = 2 Then
                                        Me.Controls("Text1" & T1 - 2).Focus()
                                        T1 = T1 - 2
                                    Else
                                        If T1 = 6 Then
                                            Me.Controls("Text1" & T1 - 4).Focus()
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


                        ' Toggles from 7 to 2, and any other index jumps to Text17.
                        If OptItem2.Checked = True Or OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                            If T1 = 7 Then
                                Text12.Focus()
                                T1 = 2
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If


                        ' For OptItem3, 7 goes back to 5, 3 to 6 step back one, and 2 or below, or
                        ' above 7, lands on Text12. Up never reaches Text10 in this mode.
                        If OptItem3.Checked = True Then
                            If T1 > 2 And T1 <= 7 Then
                                If T1 = 7 Then
                                    Text15.Focus()
                                    T1 = 5
                                Else
                                    Me.Controls("Text1" & T1 - 1).Focus()
                                    T1 = T1 - 1
                                End If
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If

                        ' OptItem4 steps back one at a time, and at 0 or above 7 it lands on
                        ' Text10.
                        If OptItem4.Checked = True Then
                            If T1 > 0 And T1 < 8 Then
                                Me.Controls("Text1" & T1 - 1).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If


                    ' Down follows the Enter paths but stops at Text17 instead of prompting or
                    ' wrapping.
                    If e.KeyCode = Keys.Down Then
                        ' For OptItem0, 0 jumps to 2, then each press adds one until T1 reaches 7.
                        If OptItem0.Checked = True Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & T1 + 2).Focus() ' GO Next
                                    T1 = T1 + 2
                                Else
                                    Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                    T1 = T1 + 1
                                End If
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If

                        ' For OptItem1 the path is 0, 2, 6, 7, and from 1, 3, 4 or 5 nothing
                        ' moves.
                        If OptItem1.Checked = True Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & T1 + 2).Focus() ' GO Next
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        Me.Controls("Text1" & T1 + 4).Focus() ' GO Next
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


                        ' Same Text12/Text17 toggle as Enter for these options.
                        If OptItem2.Checked = True Or OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If

                        ' For OptItem3, both 0 and 1 go to 2, then 3, 4, 5, then 7. T1 = 6 matches
                        ' no branch and stays.
                        If OptItem3.Checked = True Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Me.Controls("Text1" & T1 + 2).Focus() ' GO Next
                                    T1 = T1 + 2
                                Else
                                    If T1 = 1 Then
                                        Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        Else
                                            If T1 > 1 And T1 < 5 Then
                                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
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

                        ' OptItem4 adds one per press and stays on Text17 once T1 reaches 7.
                        If OptItem4.Checked = True Then
                            If T1 < 7 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                    End If

                    ' Text10, Text11 and Text12 hold the start carton, end carton and quantity.
                    ' Non-numeric text is replaced with 0, stored as "0", so the CDbl calls below
                    ' get numbers. A blank end carton therefore becomes 0, which the later tests
                    ' treat as no end carton given.
                    If e.KeyCode = Keys.Next Then
                        If IsNumeric(Text10.Text) = False Then
                            Text10.Text = 0
                        End If
                        If IsNumeric(Text11.Text) = False Then
                            Text11.Text = 0
                        End If
                        If IsNumeric(Text12.Text) = False Then
                            Text12.Text = 0
                        End If
                        ' OptItem4 requires start and end both above 0, start not above end, and
                        ' quantity of 0 or more. Each failure shows one message and skips ChkQty.
                        ' Example: start 3, end 2 fails the order test.
                        If OptItem4.Checked = True Then
                            If CDbl(Text10.Text) > 0 Then
                                If CDbl(Text11.Text) > 0 Then
                                    If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                        If CDbl(Text12.Text) >= 0 Then
                                            ChkQty()
                                        Else
                                            MsgBox("數量不能小於0", MsgBoxStyle.OkOnly)
                                        End If
                                    Else
                                        MsgBox("起始箱數沒有小等於於結束箱數", MsgBoxStyle.OkOnly)
                                    End If
                                Else
                                    MsgBox("結束箱數為負數或0", MsgBoxStyle.OkOnly)
                                End If
                            Else
                                MsgBox("起始箱數為負數或0", MsgBoxStyle.OkOnly)
                            End If
                        Else
                            ' OptItem0 and OptItem1 check the start carton (above 0) and the
                            ' quantity. OptItem0 to OptItem3 check the end carton only when one
                            ' is given.
                            If OptItem0.Checked = True Then
                                ' Example: start 5, end 0 skips the order test and goes on to the
                                ' quantity check, while start 5, end 3 shows the order message.
                                If CDbl(Text10.Text) > 0 Then
                                    If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                        MsgBox("起始箱數沒有小等於於結束箱數", MsgBoxStyle.OkOnly)
                                    ElseIf CDbl(Text12.Text) >= 0 Then
                                        ChkQty()
                                    Else
                                        MsgBox("數量不能小於0", MsgBoxStyle.OkOnly)
                                    End If

                                Else
                                    MsgBox("起始箱數為負數或0", MsgBoxStyle.OkOnly)
                                End If
                            End If

                            If OptItem1.Checked = True Then
                                If CDbl(Text10.Text) > 0 Then
                                    If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                        MsgBox("起始箱數沒有小等於於結束箱數", MsgBoxStyle.OkOnly)
                                    ElseIf CDbl(Text12.Text) >= 0 Then
                                        ChkQty()
                                    Else
                                        MsgBox("數量不能小於0", MsgBoxStyle.OkOnly)
                                    End If
                                Else
                                    MsgBox("起始箱數為負數或0", MsgBoxStyle.OkOnly)
                                End If
                            End If

                            ' The remaining options check the quantity (0 or more). A quantity
                            ' of 0 is accepted.
                            If OptItem2.Checked = True Then
                                ' When an end carton is given, start must be above 0 and not above
                                ' end. With end 0 the start is not checked at all, so start 0, end
                                ' 0, quantity 4 reaches ChkQty.
                                If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數", MsgBoxStyle.OkOnly)
                                ElseIf CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0", MsgBoxStyle.OkOnly)
                                End If
                            End If

                            If OptItem3.Checked = True Then
                                ' Same carton rule as OptItem2, with 0 meaning no end carton.
                                If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數", MsgBoxStyle.OkOnly)
                                ElseIf CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0", MsgBoxStyle.OkOnly)
                                End If
                            End If
                            ' These options pass to ChkQty with only the quantity checked and no
                            ' carton checks.
                            If OptItem5.Checked = True Or OptItem6.Checked = True Or OptItem7.Checked = True Or OptItem8.Checked = True Then
                                If CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0", MsgBoxStyle.OkOnly)
                                End If
                            End If

                        End If
                    End If
                End If
            End If
        End If

        ' Amend mode ("PKAM"). It is evaluated even when the first block above has already handled
        ' this key; the parts entry is left to that block when Para2 is "AD" or "IN".
        If ProSinMdl01.Para = "PKAM" Then
            ' Same 18-box navigation and PageDown handling as the InsertType "Y" parts layout in
            ' the first section.
            If InsertType = "Y" And Not (ProSinMdl01.Para2 = "IN" Or ProSinMdl01.Para2 = "AD") Then

                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If


                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 Then
                                Me.Controls("Text1" & T1 - 1).Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If


                        If e.KeyCode = Keys.Down Then
                            If T1 < 17 Then
                                Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If

                        If e.KeyCode = Keys.Next Then
                            ' Blank test on indices 8 to 17 again. If all are blank, Opt8True is
                            ' set to "N" before PkItemAddForParts.
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    'UPDATE ITEM PKPITEM PKITEM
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
            End If

            ' This part does not depend on InsertType, so with InsertType "Y" one key can be
            ' handled by the parts layout above and again here.
            If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "DL" Then
                ' In "DL" mode every key that reaches here first enables and focuses Text12
                ' without changing T1. The navigation below then moves focus from the position T1
                ' holds, so only keys it does not handle leave focus on Text12.
                If ProSinMdl01.Para2 = "DL" Then
                    Text12.Enabled = True
                    Text12.Focus()
                End If

                ' With PINO set, navigation covers indices 0 to 7 and PageDown checks values
                ' before ChkQty. With PINO empty, navigation covers all 18 boxes and saving goes
                ' through PkItemAmd.
                If ExpTableStru.PINO <> "" Then
                    If e.KeyCode = Keys.Enter Then
                        ' The Enter bound is 8, not 7: from T1 = 7 it moves to Text18 with T1 = 8,
                        ' and it wraps to Text10 only from 8 or more. Down stops at 7.
                        If T1 < 8 Then
                            Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                            T1 = T1 + 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If

                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Me.Controls("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If


                    If e.KeyCode = Keys.Down Then

                        If T1 < 7 Then
                            Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                            T1 = T1 + 1
                        Else
                            Text17.Focus()
                            T1 = 7
                        End If
                    End If

                    ' In "AM" mode the checks run in order, and any failure shows a message, puts
                    ' PKREC into TxtNbr0 and calls PkAmItemSeek instead of ChkQty. "DL" goes
                    ' straight to ChkQty with no checks.
                    If e.KeyCode = Keys.Next Then
                        If ProSinMdl01.Para2 = "AM" Then
                            If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                                MsgBox("箱號數量要輸 [數字], 重新來吧 !!!", MsgBoxStyle.OkOnly)
                                TxtNbr0.Text = PKREC
                                PkAmItemSeek()
                            Else
                                ' An end carton of 0 skips this order test.
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!", MsgBoxStyle.OkOnly)
                                    TxtNbr0.Text = PKREC
                                    PkAmItemSeek()
                                Else
                                    ' Negative values are caught only after the order test.
                                    ' Example: start -2, end 0, quantity 1 passes the order test
                                    ' because end is 0, then fails here.
                                    If CDbl(Text10.Text) < 0 Or CDbl(Text11.Text) < 0 Or CDbl(Text12.Text) < 0 Then
                                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!", MsgBoxStyle.OkOnly)
                                        TxtNbr0.Text = PKREC
                                        PkAmItemSeek()
                                    Else
                                        ' Example: start 0, end 5 passes the order test (5 is not
                                        ' below 0) and the sign test, and is caught here.
                                        If CDbl(Text11.Text) <> 0 And CDbl(Text10.Text) <= 0 Then
                                            MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!", MsgBoxStyle.OkOnly)
                                            TxtNbr0.Text = PKREC
                                            PkAmItemSeek()
                                        Else
                                            ChkQty()
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ChkQty()
                        End If
                    End If
                Else
                    ' With PINO empty, Enter walks 0 to 17. At 17 it saves through PkItemAmd
                    ' without moving focus or resetting T1.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 17 Then
                            Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                            T1 = T1 + 1
                        Else
                            PkItemAmd()
                        End If
                    End If

                    ' Up stops at Text10 rather than wrapping.
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Me.Controls("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If


                    ' Down stops at Text117 rather than wrapping.
                    If e.KeyCode = Keys.Down Then
                        If T1 < 17 Then
                            Me.Controls("Text1" & T1 + 1).Focus() ' GO Next
                            T1 = T1 + 1
                        Else
                            Text117.Focus()
                            T1 = 17
                        End If
                    End If

                    ' PageDown saves through PkItemAmd from any box, with no checks on the entered
                    ' values.
                    If e.KeyCode = Keys.Next Then
                        PkItemAmd()
                    End If

                End If

            End If

        End If
    End Sub
End Class
