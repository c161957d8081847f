' Moves keyboard focus among the form's eighteen entry boxes, Text10 through Text117, and hands
' the entered carton, quantity and other values to the add or amend routines when PageDown is
' pressed or a run ends. One KeyDown handler serves every box. It keeps the current box index in
' the shared field T1 and finds the next box by building its name, so T1 must match the focused
' box for moves to land where intended. The route and checks that apply are chosen from
' ProSinMdl01.Para and Para2, then InsertType, TXT1SHOW, the Opt7True and Opt8True flags, and
' which OptItem option is checked. Entries that pass go to ChkQty, PkItemAdd, PkItemAddForParts or
' PkItemAmd, and failed amendments are reloaded through PkAmItemSeek.
Partial Public Class ExpPkStm1
    Inherits Form

    ''' <summary>
    ''' sender is never read, so the current box is whatever index T1 holds, and T1 changes only
    ''' when this handler moves focus. Boxes are indexed 0 to 17 by the digits after "Text1", so
    ''' index 10 is Text110 and index 17 is Text117. Enter, Up and Down move focus, and PageDown
    ''' checks the values and submits them. Any other key is ignored, except in the "DL" amend mode
    ''' further down.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown
        T1 = T1

        '單項多筆輸入
        If ProSinMdl01.Para = "PKAD" Or ProSinMdl01.Para2 = "IN" Or ProSinMdl01.Para2 = "AD" Then

            ' When InsertType is "Y", the only handled case is TXT1SHOW "2" with Opt8True "Y",
            ' which is parts entry across all eighteen boxes saved through PkItemAddForParts. Any
            ' other InsertType takes the plain adding routes in the Else part.
            If InsertType = "Y" Then

                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' Enter walks boxes 0 to 17 one at a time and wraps from 17 back to
                        ' Text10, so pressing Enter repeatedly cycles through the whole grid.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Dim myControl As Control

                                ' The & operator binds more loosely than +, so T1 + 1 is added
                                ' first. With T1 = 9 the name is "Text1" & 10 = "Text110", the
                                ' eleventh box, not "Text191".
                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Up does not wrap. At box 0 it refocuses Text10 and leaves T1 at 0.
                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 - 1)

                                myControl.Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' Down works like Enter without the wrap. From box 17 it stays on Text117.
                        If e.KeyCode = Keys.Down Then
                            If T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If

                        If e.KeyCode = Keys.PageDown Then

                            ' The run counts as finished when the ten boxes Text18 to Text117
                            ' (indexes 8 to 17) are all blank after trimming.
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    ' Opt8True is set to "N" before PkItemAddForParts runs, which
                                    ' closes the parts run. Later keys then fail the Opt8True test
                                    ' above this block. In the other branch the flag stays "Y", so
                                    ' another set can follow.
                                    Opt8True = "N"
                                    PkItemAddForParts()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    '單項內容為多箱輸入
                                    PkItemAddForParts()
                                    ' Text1ReShow runs only on this continuing branch, after the
                                    ' save, while Opt8True is still "Y".
                                    Text1ReShow()
                                End If
                            End If

                        End If
                    End If


                End If

            Else
                ' With InsertType not "Y", TXT1SHOW "2" selects the multi-box routes controlled by
                ' Opt7True and Opt8True. Any other TXT1SHOW value goes to the single-entry routes
                ' over boxes 0 to 7 further down.
                If TXT1SHOW = "2" Then
                    If Opt7True = "Y" Then
                        ' The guidance text on LblExp20 is assigned again on every key press while
                        ' Opt7True is "Y", not just once.
                        LblExp20.Text = "你目前要做的是 [多樣裝多箱] 的裝箱明細, 數量已經在[主項]輸好了 !" & vbCrLf & "所以你只要輸入箱號材積重量 ! 每一箱各裝了主項多少請勿必於此畫面的 10 行內敘述完 ! " & vbCrLf & "箱號材積重量輸完後請點選 敘述第 1 行開始輸入敘述 ! 然後才按 PageDown 鍵 !"

                        ' Under Opt7True, Enter visits all eighteen boxes in order and wraps from
                        ' 17 to 0. Down below skips box 2 instead.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Down Then
                            ' Down skips box 2: from box 1 it goes straight to Text13 with T1 = 3,
                            ' and at box 17 it stays put. Up has no handling under Opt7True.
                            If T1 <> 1 And T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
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

                        ' PageDown here calls PkItemAdd without testing the later boxes, unlike
                        ' the Opt8True route below.
                        If e.KeyCode = Keys.PageDown Then
                            '單項內容為多箱輸入
                            If Opt7True = "Y" Then PkItemAdd()
                        End If
                    End If

                    ' This test is separate from the Opt7True one. If both flags are "Y", one key
                    ' press is handled by both blocks in turn, and the second block starts from
                    ' the T1 the first one left.
                    If Opt8True = "Y" Then


                        If e.KeyCode = Keys.Enter Then
                            ' Enter also skips box 2 (box 1 goes to 3), but it does not wrap. At
                            ' box 17 it acts like PageDown and saves through PkItemAdd.
                            If T1 <> 1 And T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                If T1 = 1 Then
                                    Text13.Focus()
                                    T1 = 3
                                Else

                                    ' This is the same finish test as PageDown. If all of Text18
                                    ' to Text117 are blank, the run ends with Opt8True = "N".
                                    ' Otherwise the item is saved, Text1ReShow runs, and the flag
                                    ' stays "Y".
                                    If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                        If Opt8True = "Y" Then
                                            Opt8True = "N"
                                            PkItemAdd()
                                        End If
                                    Else
                                        If Opt8True = "Y" Then
                                            '單項內容為多箱輸入
                                            PkItemAdd()
                                            Text1ReShow()
                                        End If
                                    End If

                                End If
                            End If

                        End If

                        If e.KeyCode = Keys.Up Then
                            ' Up mirrors the skip: from box 3 it returns to Text11 (T1 = 1), and
                            ' at box 0 it stays on Text10.
                            If T1 > 0 And T1 <> 3 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 - 1)

                                myControl.Focus()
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

                        ' Down moves like Enter but stops on Text117 at box 17 instead of saving.
                        If e.KeyCode = Keys.Down Then
                            If T1 <> 1 And T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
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

                        If e.KeyCode = Keys.PageDown Then
                            ' PageDown applies the same blank test as Enter does at box 17, so
                            ' either key finishes or continues the run the same way.
                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                    PkItemAdd()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    '單項內容為多箱輸入
                                    If ProSinMdl01.NETORSIN = "BIG" And ExpBrarorexA.TutorStatus = "Y" Then

                                    End If

                                    PkItemAdd()
                                    Text1ReShow()
                                End If

                            End If

                        End If

                    End If
                Else
                    '非多箱
                    If e.KeyCode = Keys.Enter Then

                        '單號
                        If OptItem0.Checked Then
                            '起始要包含0->輸入完1->按ENTER   0  1  2起訖項數來， 其中0->按ENTER 則到3
                            If T1 < 7 Then
                                '第0項目
                                If T1 = 0 Then
                                    ' The single-entry routes use only boxes 0 to 7, and each
                                    ' OptItem choice has its own order. For OptItem0, Enter from
                                    ' box 0 jumps by two to Text12, so box 1 is left out of the
                                    ' Enter path. Other boxes below 7 advance by one.
                                    Dim myControl As Control
                                    myControl = Me.Controls("Text1" & T1 + 2)

                                    myControl.Focus()
                                    T1 = T1 + 2
                                    '   最後一項則回到第0項目
                                Else
                                    If T1 = 7 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        Dim myControl As Control
                                        myControl = Me.Controls("Text1" & T1 + 1)

                                        myControl.Focus()
                                        T1 = T1 + 1

                                    End If

                                End If
                            Else
                                ' At box 7 or beyond, Enter does not wrap silently. It prompts for
                                ' PageDown and returns to Text10 with T1 = 0.
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        ' The OptItem1 Enter route is 0 → 2 → 6 → 7, followed by the PageDown
                        ' prompt. From boxes 1, 3, 4 or 5, Enter leaves focus and T1 unchanged.
                        If OptItem1.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Dim myControl As Control
                                    myControl = Me.Controls("Text1" & T1 + 2)

                                    myControl.Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        Dim myControl As Control
                                        myControl = Me.Controls("Text1" & T1 + 4)

                                        myControl.Focus()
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
                        '       重量
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            ' These five options use only boxes 2 and 7. Enter moves from box 2 to
                            ' Text17 and from any other box to Text12, so repeated presses toggle
                            ' between the two.
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        ' The OptItem3 Enter route is 0 → 2 → 3 → 4 → 5 → 7, skipping boxes 1 and
                        ' 6. From box 1 or 6, Enter leaves focus unchanged, and from box 7 or
                        ' beyond it returns to Text12.
                        If OptItem3.Checked Then
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Dim myControl As Control
                                    myControl = Me.Controls("Text1" & T1 + 2)

                                    myControl.Focus()
                                    T1 = T1 + 2
                                Else
                                    If (T1 > 1 And T1 < 5) Then
                                        Dim myControl As Control
                                        myControl = Me.Controls("Text1" & T1 + 1)

                                        myControl.Focus()
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        End If
                                    End If
                                End If
                            Else
                                ' For OptItem3, box 2 is the restart point rather than box 0, and
                                ' no PageDown prompt is shown.
                                Text12.Focus()
                                T1 = 2
                            End If

                        End If
                        ' OptItem4 walks every box from 0 to 7 in order, then prompts for PageDown
                        ' and returns to box 0.
                        If OptItem4.Checked Then
                            If T1 < 7 Then
                                Dim myControl As Control
                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                MsgBox("請按 PAGEDOWN 鍵進行下一步 !!")
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                    End If
                    ' Up reverses each option's Enter route. From a box outside that route's range
                    ' it falls back to a fixed box: box 0 for OptItem0, OptItem1 and OptItem4, box
                    ' 2 for OptItem3, and box 7 for the box-2/box-7 group (except from box 7
                    ' itself).
                    If e.KeyCode = Keys.Up Then

                        '單號

                        If OptItem0.Checked Then
                            '起始要包含0->輸入完1->按ENTER   0  1  2起訖項數來， 其中0->按ENTER 則到3
                            If T1 > 0 And T1 < 8 Then
                                '第0項目
                                If T1 = 2 Then
                                    ' OptItem0 Up from box 2 goes back two to Text10, matching
                                    ' Enter's jump. Boxes 1 and 3 to 7 step back by one.
                                    Dim myControl As Control

                                    myControl = Me.Controls("Text1" & T1 - 2)

                                    myControl.Focus()
                                    T1 = T1 - 2
                                Else
                                    If T1 = 0 Then
                                        Text10.Focus()
                                        T1 = 0
                                    Else
                                        Dim myControl As Control
                                        myControl = Me.Controls("Text1" & T1 - 1)

                                        myControl.Focus()
                                        T1 = T1 - 1
                                    End If


                                End If
                            Else
                                ' From box 0, or any T1 above 7, Up stays on or returns to Text10.
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If

                        ' The OptItem1 Up route is 7 → 6 → 2 → 0, and box 1 also goes to 0. Boxes
                        ' 3 to 5 leave focus unchanged.
                        If OptItem1.Checked Then
                            If T1 > 0 And T1 < 8 Then
                                If T1 = 1 Then
                                    Dim myControl As Control
                                    myControl = Me.Controls("Text1" & T1 - 1)

                                    myControl.Focus()
                                    T1 = T1 - 1
                                Else
                                    If T1 = 2 Then
                                        Dim myControl As Control
                                        myControl = Me.Controls("Text1" & T1 - 2)

                                        myControl.Focus()
                                        T1 = T1 - 2
                                    Else
                                        If T1 = 6 Then
                                            Dim myControl As Control
                                            myControl = Me.Controls("Text1" & T1 - 4)
                                            myControl.Focus()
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
                        '       重量
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            ' From box 7, Up goes to Text12. From any other box, including box 2,
                            ' it goes to Text17.
                            If T1 = 7 Then
                                Text12.Focus()
                                T1 = 2
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If

                        If OptItem3.Checked Then
                            ' The OptItem3 Up route is 7 → 5 → 4 → 3 → 2, and box 6 also steps to
                            ' 5. Boxes 0 to 2 and any T1 above 7 land on Text12.
                            If (T1 > 2 And T1 <= 7) Then
                                If T1 = 7 Then
                                    Text15.Focus()
                                    T1 = 5
                                Else
                                    Dim myControl As Control
                                    myControl = Me.Controls("Text1" & T1 - 1)

                                    myControl.Focus()
                                    T1 = T1 - 1
                                End If
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If

                        End If
                        ' OptItem4 Up steps back by one from box 7 to box 0. From box 0, or from
                        ' beyond 7, it refocuses Text10.
                        If OptItem4.Checked Then
                            If T1 > 0 And T1 < 8 Then
                                Dim myControl As Control
                                myControl = Me.Controls("Text1" & T1 - 1)

                                myControl.Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If

                    End If
                    ' Down follows each option's Enter route but never shows the PageDown prompt.
                    ' Past the end of a route it stays on Text17 with T1 = 7.
                    If e.KeyCode = Keys.Down Then
                        '單號

                        If OptItem0.Checked Then
                            '起始要包含0->輸入完1->按ENTER   0  1  2起訖項數來， 其中0->按ENTER 則到3
                            If T1 < 7 Then
                                '第0項目
                                If T1 = 0 Then
                                    ' OptItem0 Down jumps from box 0 to box 2, and other boxes
                                    ' below 7 advance by one, the same as Enter.
                                    Dim myControl As Control

                                    myControl = Me.Controls("Text1" & T1 + 2)

                                    myControl.Focus()
                                    T1 = T1 + 2
                                Else
                                    Dim myControl As Control
                                    myControl = Me.Controls("Text1" & T1 + 1)

                                    myControl.Focus()
                                    T1 = T1 + 1
                                End If
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                        '包箱
                        If OptItem1.Checked Then
                            ' The OptItem1 Down route is 0 → 2 → 6 → 7. Boxes 1, 3, 4 and 5 leave
                            ' focus unchanged.
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Dim myControl As Control

                                    myControl = Me.Controls("Text1" & T1 + 2)

                                    myControl.Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 2 Then
                                        Dim myControl As Control

                                        myControl = Me.Controls("Text1" & T1 + 4)

                                        myControl.Focus()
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
                        '       重量
                        If OptItem2.Checked Or OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then
                            ' Down toggles the same way Enter does: box 2 goes to Text17, and any
                            ' other box goes to Text12.
                            If T1 = 2 Then
                                Text17.Focus()
                                T1 = 7
                            Else
                                Text12.Focus()
                                T1 = 2
                            End If
                        End If
                        If OptItem3.Checked Then

                            ' Unlike Enter, OptItem3 Down also moves box 1 to Text12. Box 6 still
                            ' leaves focus unchanged.
                            If T1 < 7 Then
                                If T1 = 0 Then
                                    Dim myControl As Control

                                    myControl = Me.Controls("Text1" & T1 + 2)

                                    myControl.Focus()
                                    T1 = T1 + 2
                                Else
                                    If T1 = 1 Then
                                        Dim myControl As Control

                                        myControl = Me.Controls("Text1" & T1 + 1)

                                        myControl.Focus()
                                        T1 = T1 + 1
                                    Else
                                        If T1 = 5 Then
                                            Text17.Focus()
                                            T1 = 7
                                        Else
                                            If T1 > 1 And T1 < 5 Then
                                                Dim myControl As Control
                                                myControl = Me.Controls("Text1" & T1 + 1)

                                                myControl.Focus()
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
                        ' OptItem4 Down steps up to box 7 and then stays there.
                        If OptItem4.Checked Then
                            If T1 < 7 Then
                                Dim myControl As Control
                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                Text17.Focus()
                                T1 = 7
                            End If
                        End If
                    End If

                    ' PageDown checks start carton Text10, end carton Text11 and quantity Text12
                    ' against the checked option's rules, and calls ChkQty when they pass. On a
                    ' failure it only shows a message, and focus and T1 do not move.
                    If e.KeyCode = Keys.PageDown Then
                        '確定有無數字 很重要
                        If IsNumeric(Text10.Text) = False Then
                            ' Blank or non-numeric text is replaced by 0, so the CDbl calls below
                            ' receive numeric text. A blank start carton therefore reads as 0 and
                            ' fails any start-carton test.
                            Text10.Text = 0
                        End If
                        If IsNumeric(Text11.Text) = False Then
                            Text11.Text = 0
                        End If
                        If IsNumeric(Text12.Text) = False Then
                            Text12.Text = 0
                        End If
                        '多箱
                        If OptItem4.Checked Then
                            ' OptItem4 requires both cartons above 0 and start <= end, then a
                            ' quantity that is not negative. For example, start 3, end 5 and
                            ' quantity 10 reaches ChkQty, while start 5 and end 3 shows the order
                            ' message.
                            If CDbl(Text10.Text) > 0 Then
                                If CDbl(Text11.Text) > 0 Then
                                    If CDbl(Text10.Text) <= CDbl(Text11.Text) Then
                                        '此忽略  因為少量就是 少箱少量 有0筆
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
                                ' A start carton of 0 reaches this message, including one that was
                                ' defaulted from blank text above.
                                MsgBox("起始箱數為負數或0")
                            End If
                        Else

                            ' '單號
                            If OptItem0.Checked Then

                                ' Single-number and packed-box entries need a start carton; their
                                ' Enter order skips Text11, which is checked only when one is given.
                                If CDbl(Text10.Text) > 0 Then
                                    '此忽略  因為少量就是 少箱少量 有0筆
                                    If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                        ' An end carton of 0 means no end was given, so the order
                                        ' test is skipped. For example, start 4, end 0 and
                                        ' quantity 12 reaches ChkQty, while start 4 and end 2
                                        ' shows the order message.
                                        MsgBox("起始箱數沒有小等於於結束箱數")
                                    ElseIf CDbl(Text12.Text) >= 0 Then
                                        ChkQty()
                                    Else
                                        MsgBox("數量不能小於0")
                                    End If
                                Else
                                    ' For OptItem0 and OptItem1, a start carton is required even
                                    ' when no end is given.
                                    MsgBox("起始箱數為負數或0")
                                End If
                            End If
                            ' '包箱
                            If OptItem1.Checked Then

                                ' OptItem1 applies exactly the same carton and quantity rules as
                                ' OptItem0.
                                If CDbl(Text10.Text) > 0 Then
                                    '此忽略  因為少量就是 少箱少量 有0筆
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
                            '單號
                            If OptItem2.Checked Then

                                '此忽略  因為少量就是 少箱少量 有0筆

                                If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                    ' Here a start carton is required only when an end carton is
                                    ' given. For example, start 0, end 0 and quantity 5 reaches
                                    ' ChkQty, while start 0 with end 3 fails, and so does start 6
                                    ' with end 3.
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf CDbl(Text12.Text) >= 0 Then
                                    ' These options check that the quantity is not negative, and
                                    ' the carton numbers only when an end carton is given. ChkQty
                                    ' runs only once the checks pass.
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If

                            End If
                            ' OptItem3 uses the same carton rule as OptItem2.
                            If OptItem3.Checked Then
                                '此忽略  因為少量就是 少箱少量 有0筆

                                If CDbl(Text11.Text) <> 0 And (CDbl(Text10.Text) <= 0 Or CDbl(Text11.Text) < CDbl(Text10.Text)) Then
                                    MsgBox("起始箱數沒有小等於於結束箱數")
                                ElseIf CDbl(Text12.Text) >= 0 Then
                                    ChkQty()
                                Else
                                    MsgBox("數量不能小於0")
                                End If

                            End If
                            '散箱
                            If OptItem5.Checked Or OptItem6.Checked Or OptItem7.Checked Or OptItem8.Checked Then

                                '此忽略  因為少量就是 少箱少量 有0筆

                                If CDbl(Text12.Text) >= 0 Then
                                    ' Options 5 to 8 skip the carton tests. Only a negative
                                    ' quantity stops ChkQty from running.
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
        ' This is the amending path, taken when Para is "PKAM". Its parts entry is left to the
        ' block above when Para2 is "IN" or "AD".
        If ProSinMdl01.Para = "PKAM" Then
            ' If "IN" and "AD" were not excluded, a PKAM key in those modes would also pass
            ' through the parts block above. Focus would then move twice and the entry could be
            ' saved twice.
            If InsertType = "Y" And Not (ProSinMdl01.Para2 = "IN" Or ProSinMdl01.Para2 = "AD") Then
                If TXT1SHOW = "2" Then
                    If Opt8True = "Y" Then
                        ' Movement and PageDown here work the same as in the adding branch's parts
                        ' block: eighteen boxes, Enter wraps, and the run finishes when Text18 to
                        ' Text117 are blank.
                        If e.KeyCode = Keys.Enter Then
                            If T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Up Then
                            If T1 > 0 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 - 1)

                                myControl.Focus()
                                T1 = T1 - 1
                            Else
                                Text10.Focus()
                                T1 = 0
                            End If
                        End If
                        If e.KeyCode = Keys.Down Then
                            If T1 < 17 Then
                                Dim myControl As Control

                                myControl = Me.Controls("Text1" & T1 + 1)

                                myControl.Focus()
                                T1 = T1 + 1
                            Else
                                Text117.Focus()
                                T1 = 17
                            End If
                        End If

                        If e.KeyCode = Keys.PageDown Then


                            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                                If Opt8True = "Y" Then
                                    Opt8True = "N"
                                    PkItemAddForParts()
                                End If
                            Else
                                If Opt8True = "Y" Then
                                    '單項內容為多箱輸入
                                    PkItemAddForParts()
                                    Text1ReShow()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' For Para2 "AM" or "DL", the route depends on ExpTableStru.PINO. With a value, the
            ' amend uses boxes 0 to 7 and ChkQty. When it is empty, all eighteen boxes are used
            ' and the save goes through PkItemAmd.
            If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "DL" Then
                ' In "DL" mode this runs on every key, before the moves below. Enter, Up and Down
                ' then move focus on from Text12, while any other key leaves focus on Text12 with
                ' T1 set to 2.
                If ProSinMdl01.Para2 = "DL" Then
                    Text12.Enabled = True
                    Text12.Focus()
                    T1 = 2
                End If
                If ExpTableStru.PINO <> "" Then

                    If e.KeyCode = Keys.Enter Then
                        ' Enter advances while T1 is below 8, so from box 7 it moves on to Text18
                        ' with T1 = 8. The next Enter wraps back to Text10.
                        If T1 < 8 Then
                            Dim myControl As Control
                            myControl = Me.Controls("Text1" & T1 + 1)

                            myControl.Focus()
                            T1 = T1 + 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    ' Up steps back by one from any box and stays on Text10 at box 0.
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Dim myControl As Control
                            myControl = Me.Controls("Text1" & T1 - 1)

                            myControl.Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        ' Down stops on Text17 at box 7, unlike Enter.
                        If T1 < 7 Then
                            Dim myControl As Control
                            myControl = Me.Controls("Text1" & T1 + 1)

                            myControl.Focus()
                            T1 = T1 + 1
                        Else
                            Text17.Focus()
                            T1 = 7
                        End If
                    End If


                    If e.KeyCode = Keys.PageDown Then
                        ' Only "AM" runs the checks before ChkQty; "DL" goes straight to ChkQty.
                        If ProSinMdl01.Para2 = "AM" Then
                            '  71.04.06 修改箱子的處理機制   
                            If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                                MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                                TxtNbr0.Text = PKREC '把pkrec 存入txtnbr0.text 再重新取出來
                                PkAmItemSeek() ' 從 PKITEM 內  WHERE NOAI 是 這筆的進出口 資料重新再輸入一次 
                                '重新輸入後 PKAM 就重新有了 所以要移 PKAMCD
                            Else
                                ' An end carton of 0 is not compared. For example, start 5 with
                                ' end 3 fails here, while start 5 with end 0 passes.
                                If CDbl(Text11.Text) <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                    MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                                    TxtNbr0.Text = PKREC '把pkrec 存入txtnbr0.text 再重新取出來
                                    PkAmItemSeek() ' 從 PKITEM 內  WHERE NOAI 是 這筆的進出口 資料重新再輸入一次 
                                Else
                                    ' This is reached only with numeric values and end carton 0 or
                                    ' not before start. For example, start 2, end 4 and quantity
                                    ' -1 fails here.
                                    If CDbl(Text10.Text) < 0 Or CDbl(Text11.Text) < 0 Or CDbl(Text12.Text) < 0 Then
                                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                        TxtNbr0.Text = PKREC '把pkrec 存入txtnbr0.text 再重新取出來
                                        PkAmItemSeek() ' 從 PKITEM 內  WHERE NOAI 是 這筆的進出口 資料重新再輸入一次 
                                    Else
                                        ' By this point every value is at least 0, so this catches
                                        ' a start of 0 with a nonzero end, such as start 0 and end
                                        ' 4.
                                        If CDbl(Text11.Text) <> 0 And CDbl(Text10.Text) <= 0 Then
                                            MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                            TxtNbr0.Text = PKREC '把pkrec 存入txtnbr0.text 再重新取出來
                                            PkAmItemSeek() ' 從 PKITEM 內  WHERE NOAI 是 這筆的進出口 資料重新再輸入一次
                                        Else
                                            ChkQty()
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' In "DL" mode this handler applies no value checks before ChkQty.
                            ChkQty()
                        End If
                    End If
                Else
                    ' Without a PINO value, Enter walks all eighteen boxes. At box 17 it saves
                    ' through PkItemAmd instead of wrapping, and focus and T1 stay on box 17.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 17 Then
                            Dim myControl As Control

                            myControl = Me.Controls("Text1" & T1 + 1)

                            myControl.Focus()
                            T1 = T1 + 1
                        Else
                            PkItemAmd()
                        End If
                    End If
                    ' Up steps back by one through the eighteen boxes and stays on Text10 at box
                    ' 0.
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Dim myControl As Control

                            myControl = Me.Controls("Text1" & T1 - 1)

                            myControl.Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus()
                            T1 = 0
                        End If
                    End If
                    ' Down stops on Text117 at box 17 and never saves.
                    If e.KeyCode = Keys.Down Then
                        If T1 < 17 Then
                            Dim myControl As Control

                            myControl = Me.Controls("Text1" & T1 + 1)

                            myControl.Focus()
                            T1 = T1 + 1
                        Else
                            Text117.Focus()
                            T1 = 17
                        End If
                    End If
                    ' PageDown saves through PkItemAmd from any box, with no checks in this
                    ' handler.
                    If e.KeyCode = Keys.PageDown Then
                        PkItemAmd()
                    End If
                End If
            End If

        End If

    End Sub
End Class
