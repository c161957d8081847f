' Routes keystrokes from the numbered text boxes of a multi-purpose list form. The shared field
' Para picks the kind of record being edited, Para2 picks the operation (AM, AD, CK or DL), and
' ScreenTurns picks which page of rows is shown. The shared field T1 holds the number of the box
' being edited, and each branch builds the control name "Text1" & T1 to move focus with Up, Down
' and Enter. Before moving, several modes measure the box's text with ExpOdrToHistory.ChrChk and
' cut it back when it passes a byte limit. PageDown, F4 and F1 then call the mode's save, show,
' delete or help routines.
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports ADODB
Imports Microsoft.VisualBasic
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves Text10 through Text189, so the box is found from T1 and never from
    ''' eventSender. Each Para block is a separate If, but only the block matching the current Para
    ''' runs. Within a block, the length check comes before navigation, so an overlong row is
    ''' trimmed before focus leaves it. KeyDown fires before the key's character is inserted, so the
    ''' text measured here does not yet include the key being pressed.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown, Text118.KeyDown, Text119.KeyDown, Text120.KeyDown, Text121.KeyDown, Text122.KeyDown, Text123.KeyDown, Text124.KeyDown, Text125.KeyDown, Text126.KeyDown, Text127.KeyDown, Text128.KeyDown, Text129.KeyDown, Text130.KeyDown, Text131.KeyDown, Text132.KeyDown, Text133.KeyDown, Text134.KeyDown, Text135.KeyDown, Text136.KeyDown, Text137.KeyDown, Text138.KeyDown, Text139.KeyDown, Text140.KeyDown, Text141.KeyDown, Text142.KeyDown, Text143.KeyDown, Text144.KeyDown, Text145.KeyDown, Text146.KeyDown, Text147.KeyDown, Text148.KeyDown, Text149.KeyDown, Text150.KeyDown, Text151.KeyDown, Text152.KeyDown, Text153.KeyDown, Text154.KeyDown, Text155.KeyDown, Text156.KeyDown, Text157.KeyDown, Text158.KeyDown, Text159.KeyDown, Text160.KeyDown, Text161.KeyDown, Text162.KeyDown, Text163.KeyDown, Text164.KeyDown, Text165.KeyDown, Text166.KeyDown, Text167.KeyDown, Text168.KeyDown, Text169.KeyDown, Text170.KeyDown, Text171.KeyDown, Text172.KeyDown, Text173.KeyDown, Text174.KeyDown, Text175.KeyDown, Text176.KeyDown, Text177.KeyDown, Text178.KeyDown, Text179.KeyDown, Text180.KeyDown, Text181.KeyDown, Text182.KeyDown, Text183.KeyDown, Text184.KeyDown, Text185.KeyDown, Text186.KeyDown, Text187.KeyDown, Text188.KeyDown, Text189.KeyDown
        Dim i As Integer
        T1 = T1
        ' BIGCLASS uses rows Text140 to Text150, with T1 running from 40 to 50.
        If Para = "BIGCLASS" Then
            ' Only rows 41 to 50 get the 80-byte check; row 40 is not measured.
            If T1 > 40 Then
                ' Back and Delete only shorten the text, so they skip the measurement.
                If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                    Call ExpOdrToHistory.ChrChk()
                    ' ChrChk reads CHRTYPE and leaves its counts in CCHI and CENG, and their sum
                    ' is tested against the byte limit. The message says each Chinese character
                    ' counts as 2 bytes.
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                        MsgBox("你的附註條件行有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                        ' If CCHI holds 2 per Chinese character, as the message implies, then CCHI
                        ' / 2 + CENG is the character count, and Mid keeps all but the last
                        ' character. For example, 38 Chinese characters plus 5 others gives 76 + 5
                        ' = 81, which is over 80, so 38 + 5 - 1 = 42 characters are kept. Focus is
                        ' then put back on the same box.
                        Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                        Me.Controls.Item("Text1" & T1).Refresh()
                        Me.Controls.Item("Text1" & T1).Focus()
                    End If
                End If
            End If
            ' Up moves to the previous row, but stops at row 40 instead of going past the top.
            ' Focus is moved first, and T1 is changed to match, so the next keystroke reads the
            ' right box.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                If T1 > 40 Then
                    Me.Controls.Item("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text140.Focus() : T1 = 40
                End If
            End If
            ' Down stops at row 50. Enter below does the same but wraps from 50 back to 40, so
            ' repeated Enter cycles through the block.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                If T1 < 50 Then
                    Me.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text150.Focus() : T1 = 50
                End If
            End If
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                If T1 < 50 Then
                    Me.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 50 Then
                        Text140.Focus() : T1 = 40
                    End If
                End If
            End If

            ' PageDown saves the whole block through BigClassItemSave.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                Call BigClassItemSave()
            End If
        End If

        ' In SETUNIT, Enter always returns focus to Text11 and sets T1 to 1, whatever the current
        ' row is.
        If Para = "SETUNIT" Then
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                If T1 = 0 Then
                    Text11.Focus() : T1 = 1
                Else
                    Text11.Focus() : T1 = 1
                End If
            End If

            If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                Call UnitSave()
            End If
        End If

        ' CHRMK and ENRMK share rows Text130 to Text159 (T1 from 30 to 59) and a 75-byte limit on
        ' every row.
        If Para = "CHRMK" Or Para = "ENRMK" Then
            If T1 >= 30 Then
                If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                    Call ExpOdrToHistory.ChrChk()
                    ' The same trim rule as the other modes applies. For example, 35 Chinese
                    ' characters plus 6 others gives 70 + 6 = 76, which is over 75, so 35 + 6 - 1
                    ' = 40 characters are kept.
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                        MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                        Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                        Me.Controls.Item("Text1" & T1).Refresh()
                        Me.Controls.Item("Text1" & T1).Focus()
                    End If
                End If
            End If

            ' Up stops at row 30, Down stops at row 59, and Enter wraps from 59 back to 30.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                If T1 > 30 Then
                    Me.Controls.Item("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text130.Focus() : T1 = 30
                End If
            End If

            If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                If T1 < 59 Then
                    Me.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text159.Focus() : T1 = 59
                End If
            End If

            If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                If T1 < 59 Then
                    Me.Controls.Item("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 59 Then
                        Text130.Focus() : T1 = 30
                    End If
                End If
            End If

            ' PageDown saves both remark sets through ChEnRmkSave.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                Call ChEnRmkSave()
            End If
        End If

        ' CSLIST and CSA000ADD share this logic. Screen 1 holds rows 0 to 39 and screen 2 holds
        ' rows 40 to 69, and ScreenTurns decides which range applies to navigation.
        If Para = "CSLIST" Or Para = "CSA000ADD" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Rows 0 to 39 are never below 40, so the 75-byte check fires only on screen-2
                ' rows.
                If T1 >= 40 Then
                    If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                            Me.Controls.Item("Text1" & T1).Refresh()
                            Me.Controls.Item("Text1" & T1).Focus()
                        End If
                    End If
                End If

                ' On screen 1, Up stops at Text10. On screen 2, it stops at Text140, so focus
                ' cannot cross into the other page.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                    If ScreenTurns = "1" Then
                        If T1 > 0 Then
                            Me.Controls.Item("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus() : T1 = 0
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 > 40 Then
                            Me.Controls.Item("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text140.Focus() : T1 = 40
                        End If
                    End If
                End If

                ' Down stops at row 39 on screen 1 and at row 69 on screen 2.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                    If ScreenTurns = "1" Then
                        If T1 < 39 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text139.Focus() : T1 = 39
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 69 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text169.Focus() : T1 = 69
                        End If
                    End If
                End If


                ' Enter walks down the page and wraps from its last row to its first: 39 goes to
                ' 0, and 69 goes to 40.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                    If ScreenTurns = "1" Then
                        If T1 < 39 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 39 Then
                                Text10.Focus() : T1 = 0
                            End If
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 69 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 69 Then
                                Text140.Focus() : T1 = 40
                            End If
                        End If
                    End If
                End If

                ' Only screen 1 copies its rows before moving on. Screen 2 goes straight to
                ' CsListSaveItem.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    If ScreenTurns = "1" Then
                        ' The row texts are copied into the matching Text4 boxes, so for i = 5
                        ' Text15 is copied to Text45, and for i = 39 Text139 is copied to Text439.
                        ' The routines called next can then read the screen-1 values from there.
                        For i = 0 To 39
                            Me.Controls.Item("Text4" & i).Text = Me.Controls.Item("Text1" & i).Text
                        Next

                        ' For RT and SOIKON cases, PageDown on screen 1 does not save. It switches
                        ' ScreenTurns to "2" and opens the remark page, through OdrRmkAdd for AD
                        ' or OdrRmkItemAmd for AM. Every other case type saves at once.
                        If Para2 = "AD" Then
                            If CaseType = "RT" Or CaseType = "SOIKON" Then
                                ScreenTurns = "2" : Call OdrRmkAdd()
                            Else
                                Call CsListSaveItem()
                            End If
                        End If

                        If Para2 = "AM" Then
                            If CaseType = "RT" Or CaseType = "SOIKON" Then
                                ScreenTurns = "2" : Call OdrRmkItemAmd()
                            Else
                                Call CsListSaveItem()
                            End If
                        End If
                    Else
                        Call CsListSaveItem()
                    End If

                    ' CsA000 on ExpBrarorexA is cleared after every PageDown in AM or AD,
                    ' whichever path was taken.
                    ExpBrarorexA.CsA000 = ""
                End If

            End If

            ' In CK (check) mode the boxes are only browsed, and PageDown shows the next item.
            If Para2 = "CK" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call CsListItemShow()
                End If
            End If

            ' In DL mode, PageDown deletes the record whose key is in TxtNbr0, and F4 redisplays
            ' the current item without deleting.
            If Para2 = "DL" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ' Key A000 is refused with a message and the item is shown again, so it is
                    ' never deleted from here.
                    If Trim(TxtNbr0.Text) = "A000" Then
                        MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                        Call CsListItemShow()
                    Else
                        ' Rs1 is positioned on the key first. Delete and Update run only when the
                        ' seek lands on a record, so a missing key deletes nothing.
                        Rs1.Seek(TxtNbr0.Text)
                        If Not Rs1.EOF Then
                            Rs1.Delete()
                            Rs1.Update()
                        End If
                        ' Requery reloads Rs1 so the emptiness test sees the result of the delete.
                        Rs1.Requery()
                        ' When no rows are left, the recordset and connection are closed, the form
                        ' closes and EXPALL is shown. Otherwise the next item is displayed.
                        If Rs1.EOF Or Rs1.BOF Then
                            MsgBox("已經沒有資料了")
                            Call CloseRsConn() : Me.Close() : EXPALL.Show()
                        Else
                            Call CsListItemShow()
                        End If
                    End If
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                    Call CsListItemShow()
                End If
            End If

        End If

        ' FALIST uses rows 0 to 29 on screen 1 and rows 30 to 59 on screen 2, each with its own
        ' byte limits.
        If Para = "FALIST" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Rows 2 to 4 and rows 19 to 21 on screen 1 are limited to 30 bytes. Screen-1 rows
                ' outside these ranges are not measured.
                If T1 >= 2 And T1 <= 4 Then
                    If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                            Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                            Me.Controls.Item("Text1" & T1).Refresh()
                            Me.Controls.Item("Text1" & T1).Focus()
                        End If
                    End If
                End If

                If T1 >= 19 And T1 <= 21 Then
                    If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                            Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                            Me.Controls.Item("Text1" & T1).Refresh()
                            Me.Controls.Item("Text1" & T1).Focus()
                        End If
                    End If
                End If

                ' Every screen-2 row (30 and up) has the 75-byte limit instead.
                If T1 >= 30 Then
                    If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                            Me.Controls.Item("Text1" & T1).Refresh()
                            Me.Controls.Item("Text1" & T1).Focus()
                        End If
                    End If
                End If

                ' Up clamps at row 0 on screen 1 and at row 30 on screen 2.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                    If ScreenTurns = "1" Then
                        If T1 > 0 Then
                            Me.Controls.Item("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text10.Focus() : T1 = 0
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 > 30 Then
                            Me.Controls.Item("Text1" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text130.Focus() : T1 = 30
                        End If
                    End If
                End If

                ' Down clamps at row 29 on screen 1 and at row 59 on screen 2.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                    If ScreenTurns = "1" Then
                        If T1 < 29 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text129.Focus() : T1 = 29
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 59 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text159.Focus() : T1 = 59
                        End If
                    End If
                End If


                ' Enter wraps from 29 to 0 on screen 1 and from 59 to 30 on screen 2.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                    If ScreenTurns = "1" Then
                        If T1 < 29 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 29 Then
                                Text10.Focus() : T1 = 0
                            End If
                        End If
                    End If

                    If ScreenTurns = "2" Then
                        If T1 < 59 Then
                            Me.Controls.Item("Text1" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            If T1 = 59 Then
                                Text130.Focus() : T1 = 30
                            End If
                        End If
                    End If
                End If
            End If

            If Para2 = "AM" Or Para2 = "AD" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ' For AD, PageDown acts only on screen 1. There it copies Text10 to Text129
                    ' into the Text4 boxes and saves through FctyListSaveItem. On screen 2 an AD
                    ' PageDown does nothing here.
                    If Para2 = "AD" Then
                        If ScreenTurns = "1" Then
                            For i = 0 To 29
                                Me.Controls.Item("Text4" & i).Text = Me.Controls.Item("Text1" & i).Text
                            Next
                            If Para2 = "AD" Then Call FctyListSaveItem()
                        End If
                    End If

                    ' For AM, both screens save. Screen 1 first copies its 30 rows into the Text4
                    ' boxes.
                    If Para2 = "AM" Then
                        If ScreenTurns = "1" Then
                            For i = 0 To 29
                                Me.Controls.Item("Text4" & i).Text = Me.Controls.Item("Text1" & i).Text
                            Next
                            Call FctyListSaveItem()
                        Else
                            Call FctyListSaveItem()
                        End If
                        ' After an AM save, both FaA000 and CsA000 are cleared.
                        ExpBrarorexA.FaA000 = "" : ExpBrarorexA.CsA000 = ""
                    End If
                End If
            End If


            If Para2 = "CK" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call FctyListItemShow()
                End If
            End If

            If Para2 = "DL" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ' These five keys are refused and their item is redisplayed, so none of them
                    ' is ever deleted from FALIST.
                    If Trim(TxtNbr0.Text) = "GENERAL" Or Trim(TxtNbr0.Text) = "A000" Or _
                    Trim(TxtNbr0.Text) = "A0000" Or Trim(TxtNbr0.Text) = "ENGRMK" Or _
                    Trim(TxtNbr0.Text) = "HOUSE" Then

                        MsgBox("這些是系統要使用的代碼, 不能刪除 !! ")
                        Call FctyListItemShow()
                    Else
                        ' The delete follows the same order as CSLIST: seek, delete only on a hit,
                        ' requery, then close the form if empty or show the next item.
                        Rs1.Seek(TxtNbr0.Text)
                        If Not Rs1.EOF Then
                            Rs1.Delete()
                            Rs1.Update()
                        End If
                        Rs1.Requery()
                        If Rs1.EOF Or Rs1.BOF Then
                            MsgBox("已經沒有資料了")
                            Call CloseRsConn() : Me.Close() : EXPALL.Show()
                        Else
                            Call FctyListItemShow()
                        End If
                    End If
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                    Call FctyListItemShow()
                End If
            End If
        End If

        ' FCTY uses rows 0 to 35, navigated without screens.
        If Para = "FCTY" Then
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Only rows 7 to 16 get the 30-byte limit.
                If T1 >= 7 And T1 <= 16 Then
                    If eventArgs.KeyCode <> System.Windows.Forms.Keys.Back And eventArgs.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                            Me.Controls.Item("Text1" & T1).Text = Trim(Mid(ExpOdrToHistory.CHRTYPE, 1, ExpOdrToHistory.CCHI / 2 + ExpOdrToHistory.CENG - 1))
                            Me.Controls.Item("Text1" & T1).Refresh()
                            Me.Controls.Item("Text1" & T1).Focus()
                        End If
                    End If
                End If

                ' Up clamps at row 0, Down clamps at row 35, and Enter wraps from 35 back to 0.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls.Item("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus() : T1 = 0
                    End If
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                    If T1 < 35 Then
                        Me.Controls.Item("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text135.Focus() : T1 = 35
                    End If
                End If


                If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                    If T1 < 35 Then
                        Me.Controls.Item("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 35 Then
                            Text10.Focus() : T1 = 0
                        End If
                    End If
                End If
            End If

            ' F1 opens the help text in every FCTY operation, not only in add or amend.
            If eventArgs.KeyCode = System.Windows.Forms.Keys.F1 Then
                Call Text1HelpTextExplain()
            End If

            If Para2 = "AM" Or Para2 = "AD" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ' A save needs both Text10 and Text11 to be non-blank. If either is blank, AD
                    ' goes to FctyNbrAdd and AM just redisplays the item through FctyItemShow.
                    If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
                        Call FctySaveItem()
                    Else
                        If Para2 = "AD" Then
                            Call FctyNbrAdd()
                        Else
                            Call FctyItemShow()
                        End If
                    End If
                End If
            End If

            If Para2 = "CK" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call FctyItemShow()
                End If
            End If

            If Para2 = "DL" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ' DL in FCTY asks for confirmation first, and the delete runs only on Yes.
                    MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        Rs1.Seek(TxtNbr0.Text)
                        If Not Rs1.EOF Then
                            Rs1.Delete()
                            Rs1.Update()
                        End If
                    End If
                    ' Requery and the empty check run even when the user answers No. If the set is
                    ' empty, the form still closes.
                    Rs1.Requery()
                    If Rs1.EOF Or Rs1.BOF Then
                        MsgBox("已經沒有資料了")
                        Call CloseRsConn() : Me.Close() : EXPALL.Show()
                    Else
                        Call FctyItemShow()
                    End If
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                    Call FctyItemShow()
                End If
            End If
        End If


        '拉坡明細 SASO
        If Para = "SASO" Then
            ' SASO uses rows 1 to 24, so Text10 is never reached from here.
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Up clamps at row 1, Down clamps at row 24, and Enter wraps from 24 back to 1.
                ' SASO has no length check.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                    If T1 > 1 Then
                        Me.Controls.Item("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text11.Focus() : T1 = 1
                    End If
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                    If T1 < 24 Then
                        Me.Controls.Item("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text124.Focus() : T1 = 24
                    End If
                End If


                If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                    If T1 < 24 Then
                        Me.Controls.Item("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 24 Then
                            Text11.Focus() : T1 = 1
                        End If
                    End If
                End If
            End If

            ' PageDown saves the SASO item in both AM and AD.
            If Para2 = "AM" Or Para2 = "AD" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call SasoSaveItem()
                End If
            End If

            If Para2 = "CK" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call SasoItemShow()
                End If
            End If

            If Para2 = "DL" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    ' SASO deletes without asking and without a requery. After the delete,
                    ' SasoItemShow is called whether or not a record was found.
                    Rs1.Seek(TxtNbr0.Text)
                    If Not Rs1.EOF Then
                        Rs1.Delete()
                        Rs1.Update()
                    End If
                    Call SasoItemShow()
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.F4 Then
                    Call SasoItemShow()
                End If
            End If
        End If

        '營繕說明
        If Para = "NTUCSRMK" Then
            ' NTUCSRMK navigates rows 40 to 69.
            If Para2 = "AM" Or Para2 = "AD" Then
                ' Rows 40 and 41 are limited to 30 bytes. Unlike the other modes, the check runs
                ' on every key, including Back and Delete, and focus is not reset after trimming.
                If T1 <= 41 Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                    Call ExpOdrToHistory.ChrChk()
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                        MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                        ' The kept length is 30 minus half of CCHI minus 1, with Math.Max stopping
                        ' it from going below zero, which Mid would reject. For example, 16
                        ' Chinese characters give CCHI = 32, over 30, so Max(0, 30 - 16 - 1) = 13
                        ' characters are kept.
                        Me.Controls.Item("Text1" & T1).Text = Mid(ExpOdrToHistory.CHRTYPE, 1, Math.Max(0, 30 - ExpOdrToHistory.CCHI / 2 - 1))
                        Me.Controls.Item("Text1" & T1).Refresh()
                    End If
                End If

                ' Rows 42 and up use a 75-byte limit with the same formula. For example, 40
                ' Chinese characters give CCHI = 80, so 75 - 40 - 1 = 34 characters are kept.
                If T1 >= 42 Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text1" & T1).Text)
                    Call ExpOdrToHistory.ChrChk()
                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                        MsgBox("你的內容超過 75 個字元, 中文字是 2 個字元 !")
                        Me.Controls.Item("Text1" & T1).Text = Mid(ExpOdrToHistory.CHRTYPE, 1, Math.Max(0, 75 - ExpOdrToHistory.CCHI / 2 - 1))
                        Me.Controls.Item("Text1" & T1).Refresh()
                    End If
                End If

                ' Up clamps at row 40, Down clamps at row 69, and Enter wraps from 69 back to 40.
                If eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then
                    If T1 > 40 Then
                        Me.Controls.Item("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text140.Focus() : T1 = 40
                    End If
                End If

                If eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then
                    If T1 < 69 Then
                        Me.Controls.Item("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text169.Focus() : T1 = 69
                    End If
                End If


                If eventArgs.KeyCode = System.Windows.Forms.Keys.Enter Then
                    If T1 < 69 Then
                        Me.Controls.Item("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        If T1 = 69 Then
                            Text140.Focus() : T1 = 40
                        End If
                    End If
                End If
            End If

            ' PageDown saves only in AM. In AD it does nothing in this handler.
            If Para2 = "AM" Then
                If eventArgs.KeyCode = System.Windows.Forms.Keys.PageDown Then
                    Call NtuCsRmkSaveItem()
                End If
            End If
        End If

    End Sub
End Class
