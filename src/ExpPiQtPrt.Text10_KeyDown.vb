' Handles keyboard input for a form's text boxes, Text10 to Text19 and Text110 to Text188, all
' wired to one KeyDown handler. The field T1 is the number appended to "Text1" to name the box
' being worked on, so the handler must keep T1 in step with every focus move it makes. When
' ExpTableStru.PRTFORM is "QTPRNT", only boxes 0 to 4 are walked and PircdChg is called to leave
' them. Otherwise OTEXPN picks one of four groups of boxes: 0–28, 29–48, 49–68 and 69 up to 88.
' Each group has its own length limits, checked through ExpOdrToHistory.ChrChk before navigation,
' and group 1 also checks its amount boxes before calling PircdChg.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both names are declared As Object, so the comparisons with "1"…"4", "Y" and "N" below are
    ''' late-bound. OTEXPN picks which group of boxes the handler serves. ChkNumeric1 carries the
    ''' result of the amount check.
    ''' </summary>
    Dim OTEXPN, ChkNumeric1 As Object

    ''' <summary>
    ''' The handler never reads sender. Every lookup goes through T1, so the box checked or moved
    ''' from is the one T1 names, not necessarily the one that raised the event.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown, Text111.KeyDown, Text112.KeyDown, Text113.KeyDown, Text114.KeyDown, Text115.KeyDown, Text116.KeyDown, Text117.KeyDown, Text118.KeyDown, Text119.KeyDown, Text120.KeyDown, Text121.KeyDown, Text122.KeyDown, Text123.KeyDown, Text124.KeyDown, Text125.KeyDown, Text126.KeyDown, Text127.KeyDown, Text128.KeyDown, Text129.KeyDown, Text130.KeyDown, Text131.KeyDown, Text132.KeyDown, Text133.KeyDown, Text134.KeyDown, Text135.KeyDown, Text136.KeyDown, Text137.KeyDown, Text138.KeyDown, Text139.KeyDown, Text140.KeyDown, Text141.KeyDown, Text142.KeyDown, Text143.KeyDown, Text144.KeyDown, Text145.KeyDown, Text146.KeyDown, Text147.KeyDown, Text148.KeyDown, Text149.KeyDown, Text150.KeyDown, Text151.KeyDown, Text152.KeyDown, Text153.KeyDown, Text154.KeyDown, Text155.KeyDown, Text156.KeyDown, Text157.KeyDown, Text158.KeyDown, Text159.KeyDown, Text160.KeyDown, Text161.KeyDown, Text162.KeyDown, Text163.KeyDown, Text164.KeyDown, Text165.KeyDown, Text166.KeyDown, Text167.KeyDown, Text168.KeyDown, Text169.KeyDown, Text170.KeyDown, Text171.KeyDown, Text172.KeyDown, Text173.KeyDown, Text174.KeyDown, Text175.KeyDown, Text176.KeyDown, Text177.KeyDown, Text178.KeyDown, Text179.KeyDown, Text180.KeyDown, Text181.KeyDown, Text182.KeyDown, Text183.KeyDown, Text184.KeyDown, Text185.KeyDown, Text186.KeyDown, Text187.KeyDown, Text188.KeyDown
        T1 = T1

        ' In the QTPRNT layout only boxes Text10 to Text14 take part. Enter or Down past the last
        ' one, or PageDown, resets T1 to 0 before PircdChg runs.
        If ExpTableStru.PRTFORM = "QTPRNT" Then
            If e.KeyCode = Keys.Enter Then
                If T1 < 4 Then
                    ' In VB, + binds tighter than &, so the number is added before it is appended.
                    ' With T1 = 3, this focuses "Text14".
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' T1 is reset before PircdChg is called, so navigation starts again at Text10
                    ' afterwards.
                    T1 = 0
                    Call PircdChg()
                End If
            End If

            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    ' At the top box, Up stays on Text10 instead of building the name "Text1-1",
                    ' which would not match any control.
                    Text10.Focus()
                    T1 = 0
                End If
            End If

            If e.KeyCode = Keys.Down Then
                If T1 < 4 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' Down at the last box keeps focus on Text14, unlike Enter, which calls
                    ' PircdChg there.
                    Text14.Focus()
                    T1 = 4
                End If
            End If

            If e.KeyCode = Keys.PageDown Then
                T1 = 0
                Call PircdChg()
            End If
        Else
            ' Reset on every key press, so an "N" left from an earlier failed amount check cannot
            ' block a later Enter or PageDown.
            ChkNumeric1 = "Y"
            If OTEXPN = "1" Then
                ' The length check runs on every key except Back and Delete, including Enter and
                ' the arrow keys. It runs on the current box's text before any focus move below.
                If T1 >= 0 And T1 <= 4 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        ' CHRTYPE holds the trimmed text, and ChrChk is expected to fill CCHI and
                        ' CENG from it. Their sum is compared with the byte limit named in the
                        ' message.
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            ' Worked case: CCHI = 78 and CENG = 5 give 83, which is over 80.
                            ' Because CCHI is over 73, CCHI becomes 39 - 5 = 34, and the Left call
                            ' below keeps 34 + 5 - 1 = 38 characters.
                            If ExpOdrToHistory.CCHI > 73 Then
                                ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            End If
                            ' Strings.Left counts characters, not bytes. When CCHI was not
                            ' reduced, e.g. CCHI = 10 and CENG = 72, the text is cut to its first
                            ' 81 characters.
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            ' Focus is put back on the same box so that typing continues there
                            ' after the message box closes.
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If

                ' Boxes 11–16 and 23–28 fall outside the checked ranges 0–4, 5–10 and 17–22. They
                ' get no length check and are checked as amounts instead.
                If T1 >= 5 And T1 <= 10 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 55 Then
                            MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 49 Then
                                ExpOdrToHistory.CCHI = 27 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If
                If T1 >= 17 And T1 <= 22 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 55 Then
                            MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 49 Then
                                ExpOdrToHistory.CCHI = 27 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If
                ' Enter steps through boxes 0 to 28. Only on box 28 does it run the amount check
                ' and, if that passes, hand over to PircdChg.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 28 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        ' Each pass checks a pair of boxes: with dt = 11 it reads Text111 and
                        ' Text123, and with dt = 16 it reads Text116 and Text128. A blank box
                        ' passes; any other non-numeric text sets ChkNumeric1 to "N".
                        For dt = 11 To 16
                            If Not IsNumeric(Me.Controls("Text1" & dt).Text) Then
                                If Trim(Me.Controls("Text1" & dt).Text) = "" Then

                                Else
                                    ChkNumeric1 = "N"
                                End If
                            End If
                            If Not IsNumeric(Me.Controls("Text1" & dt + 12).Text) Then
                                If Trim(Me.Controls("Text1" & dt + 12).Text) = "" Then

                                Else
                                    ChkNumeric1 = "N"
                                End If
                            End If
                        Next
                        ' On failure, focus and T1 both go to box 11, the first amount box, so the
                        ' handler's view of the current box matches the focused control.
                        If ChkNumeric1 = "N" Then
                            MsgBox("金額的地方要輸數字 !!!")
                            Text111.Focus()
                            T1 = 11
                        Else
                            ' T1 is reset to 0 before PircdChg is called, as in the QTPRNT branch.
                            T1 = 0
                            Call PircdChg()
                        End If
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        ' Up from box 0 stays on Text10.
                        Text10.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 28 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        ' Down from box 28 stays there; only Enter triggers the amount check at
                        ' the end of this group.
                        Text128.Focus()
                        T1 = 28
                    End If
                End If

                If e.KeyCode = Keys.PageDown Then
                    ' Page Down runs the same amount check as Enter. On success it moves focus to
                    ' Text10, resets T1 to 0 and does not call PircdChg.
                    For ee = 11 To 16
                        If Not IsNumeric(Me.Controls("Text1" & ee).Text) Then
                            If Trim(Me.Controls("Text1" & ee).Text) = "" Then

                            Else
                                ChkNumeric1 = "N"
                            End If
                        End If
                        If Not IsNumeric(Me.Controls("Text1" & ee + 12).Text) Then
                            If Trim(Me.Controls("Text1" & ee + 12).Text) = "" Then

                            Else
                                ChkNumeric1 = "N"
                            End If
                        End If
                    Next
                    If ChkNumeric1 = "N" Then
                        MsgBox("金額的地方要輸數字 !!!")
                        Text111.Focus()
                        T1 = 11
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
            End If

            ' Group 2 covers boxes 29 to 48. Here Enter on the last box wraps back to box 29
            ' instead of calling PircdChg.
            If OTEXPN = "2" Then
                If T1 >= 29 And T1 <= 38 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        ' Worked case for the 30-byte limit: CCHI = 27 and CENG = 4 give 31.
                        ' Because CCHI is over 25, it becomes 14 - 4 = 10, and 10 + 4 - 1 = 13
                        ' characters are kept.
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 25 Then
                                ExpOdrToHistory.CCHI = 14 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If
                ' Boxes 39 to 48 take a 20-byte limit. With CCHI = 18 and CENG = 3, CCHI becomes 9
                ' - 3 = 6, and 8 characters are kept.
                If T1 > 38 And T1 <= 48 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 20 Then
                            MsgBox("你你輸入的字元有超過 20 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 16 Then
                                ExpOdrToHistory.CCHI = 9 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If T1 < 48 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text129.Focus()
                        T1 = 29
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    ' If T1 is at or below 29, for example still 0 from another group, Up snaps
                    ' focus and T1 to box 29.
                    If T1 > 29 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text129.Focus()
                        T1 = 29
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    ' Down from box 48 stays there, while Enter on box 48 wraps to box 29.
                    If T1 < 48 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text148.Focus()
                        T1 = 48
                    End If
                End If

                ' PageDown does nothing in this group.
                If e.KeyCode = Keys.PageDown Then

                End If
            End If

            ' Group 3 covers boxes 49 to 68, all under one 75-byte limit, and navigation wraps or
            ' stops at the group's ends as in group 2.
            If OTEXPN = "3" Then
                If T1 >= 49 And T1 < 69 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            ' Worked case: CCHI = 70 and CENG = 10 give 80, which is over 75.
                            ' Because CCHI is over 65, it becomes 37 - 10 = 27, and 36 characters
                            ' are kept.
                            If ExpOdrToHistory.CCHI > 65 Then
                                ExpOdrToHistory.CCHI = 37 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If T1 < 68 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        ' Enter past box 68 wraps to box 49.
                        Text149.Focus()
                        T1 = 49
                    End If

                End If

                If e.KeyCode = Keys.Up Then
                    ' If T1 is at or below 49, Up puts focus and T1 on box 49.
                    If T1 > 49 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text149.Focus()
                        T1 = 49
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 68 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text168.Focus()
                        T1 = 68
                    End If
                End If
                ' PageDown does nothing in this group.
                If e.KeyCode = Keys.PageDown Then
                End If
            End If
            ' Group 4 uses boxes 69 to 88 with the same 75-byte rule as group 3.
            If OTEXPN = "4" Then
                ' Only a lower bound is tested here. The upper end of 88 is kept by the navigation
                ' branches below, which never move T1 past 88.
                If T1 >= 69 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        Call ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 65 Then
                                ExpOdrToHistory.CCHI = 37 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If T1 < 88 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        ' Enter on box 88 wraps to box 69.
                        Text169.Focus()
                        T1 = 69

                    End If

                End If

                If e.KeyCode = Keys.Up Then
                    ' If T1 is at or below 69, Up puts focus and T1 on box 69.
                    If T1 > 69 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text169.Focus()
                        T1 = 69
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    ' Down from box 88 stays on Text188.
                    If T1 < 88 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text188.Focus()
                        T1 = 88
                    End If
                End If
                ' PageDown does nothing in this group.
                If e.KeyCode = Keys.PageDown Then

                End If
            End If
        End If
    End Sub

End Class
