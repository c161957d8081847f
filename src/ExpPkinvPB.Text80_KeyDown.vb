' Handles key presses in a numbered series of text boxes on the form: it enforces per-box byte
' limits on typed text and moves focus between boxes with Enter, Up and Down. The index of the
' current box is kept in the shared field T1. Every control lookup builds a name by appending T1
' to "Text8", or to "Text1" for a companion box, so T1 must match the focused box before a key
' arrives. Which boxes are checked and navigable depends on ExpTableStru.PRTFORM and OTEXPN, each
' block having its own limits and bounds. Length is measured by handing the trimmed text to
' ExpOdrToHistory.ChrChk and adding the resulting CCHI and CENG counts.
Imports System.Data.OleDb
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves every box from Text80 to Text8110, and sender is never consulted, so the
    ''' box acted on is the one named by T1. Each navigation branch writes T1 back after moving
    ''' focus, so the next key press refers to the newly focused box. KeyDown runs before the
    ''' pressed key's character reaches the box, so the length checks see the text as it stood
    ''' before this key.
    ''' </summary>
    Private Sub Text80_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text8106.KeyDown, Text8105.KeyDown, Text8110.KeyDown, Text8109.KeyDown, Text8108.KeyDown, Text8107.KeyDown, Text8104.KeyDown, Text8103.KeyDown, Text8102.KeyDown, Text8100.KeyDown, Text899.KeyDown, Text897.KeyDown, Text896.KeyDown, Text8101.KeyDown, Text898.KeyDown, Text895.KeyDown, Text894.KeyDown, Text893.KeyDown, Text892.KeyDown, Text891.KeyDown, Text890.KeyDown, Text889.KeyDown, Text887.KeyDown, Text886.KeyDown, Text884.KeyDown, Text885.KeyDown, Text883.KeyDown, Text888.KeyDown, Text882.KeyDown, Text881.KeyDown, Text880.KeyDown, Text879.KeyDown, Text878.KeyDown, Text877.KeyDown, Text876.KeyDown, Text875.KeyDown, Text874.KeyDown, Text873.KeyDown, Text872.KeyDown, Text871.KeyDown, Text870.KeyDown, Text869.KeyDown, Text868.KeyDown, Text867.KeyDown, Text866.KeyDown, Text865.KeyDown, Text864.KeyDown, Text863.KeyDown, Text862.KeyDown, Text861.KeyDown, Text860.KeyDown, Text859.KeyDown, Text858.KeyDown, Text857.KeyDown, Text856.KeyDown, Text855.KeyDown, Text854.KeyDown, Text853.KeyDown, Text852.KeyDown, Text851.KeyDown, Text850.KeyDown, Text849.KeyDown, Text848.KeyDown, Text847.KeyDown, Text846.KeyDown, Text845.KeyDown, Text844.KeyDown, Text843.KeyDown, Text842.KeyDown, Text841.KeyDown, Text840.KeyDown, Text839.KeyDown, Text838.KeyDown, Text837.KeyDown, Text833.KeyDown, Text836.KeyDown, Text835.KeyDown, Text834.KeyDown, Text832.KeyDown, Text831.KeyDown, Text830.KeyDown, Text829.KeyDown, Text828.KeyDown, Text827.KeyDown, Text826.KeyDown, Text825.KeyDown, Text824.KeyDown, Text823.KeyDown, Text822.KeyDown, Text821.KeyDown, Text820.KeyDown, Text819.KeyDown, Text818.KeyDown, Text817.KeyDown, Text816.KeyDown, Text815.KeyDown, Text814.KeyDown, Text813.KeyDown, Text812.KeyDown, Text811.KeyDown, Text810.KeyDown, Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown, Text85.KeyDown, Text84.KeyDown, Text83.KeyDown, Text82.KeyDown, Text81.KeyDown, Text80.KeyDown
        T1 = T1
        ' Any print form other than ADVFA gets length checks plus navigation inside the block
        ' chosen by OTEXPN. ADVFA falls to the Else branch, which only navigates and never checks
        ' length.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            ' Block 1 covers indices 0–32. The byte limit differs by index as set by the range
            ' tests below, while navigation is bounded by 0 and 32.
            If OTEXPN = "1" Then
                ' Indices 0–9 allow 30 bytes.
                If T1 >= 0 And T1 <= 9 Then
                    ' Backspace and Delete skip the check, so a user can shorten an over-long
                    ' entry without the warning reappearing on each removal.
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ' CHRTYPE is set before ChrChk is called, and CCHI and CENG are read after
                        ' it, so the sum tested next comes from this box's trimmed text.
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            ' The warning says the entry exceeds 30 bytes and that a Chinese
                            ' character counts as 2 bytes. MsgBox is modal, so the cut below
                            ' happens only after the user dismisses it.
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            ' When CCHI alone is above 28 it is replaced by 14 minus CENG before
                            ' the cut. For example, CCHI 30 and CENG 2 give 12, and Left keeps 12
                            ' + 2 − 1 = 13 characters. Otherwise the cut keeps one fewer than the
                            ' unchanged sum: CCHI 20 and CENG 15 keep 34.
                            If ExpOdrToHistory.CCHI > 28 Then ExpOdrToHistory.CCHI = 14 - ExpOdrToHistory.CENG
                            ' Left counts characters, not bytes, and Trim then strips any spaces
                            ' left at either end of the shortened text.
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            ' The companion box named Text1 plus the same index is also cut to its
                            ' first 19 characters. Me.Controls matches only direct children of the
                            ' form by name and returns Nothing if none has that name.
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            ' Focus stays on the shortened box. On Enter, Up or Down, the
                            ' navigation below still runs afterwards and moves focus on.
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Indices 10–19 allow 20 bytes. When CCHI is above 18 it becomes 9 minus CENG,
                ' following the same pattern as the 30-byte case.
                If T1 >= 10 And T1 <= 19 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 20 Then
                            MsgBox("你你輸入的字元有超過 20 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 18 Then ExpOdrToHistory.CCHI = 9 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Indices 20 and 21 allow 80 bytes, and the CCHI reset applies only above 78.
                If T1 = 20 Or T1 = 21 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 78 Then ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Indices 22 and 25 share the 30-byte rule of indices 0–9.
                If T1 = 22 Or T1 = 25 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 28 Then ExpOdrToHistory.CCHI = 14 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Indices 27–29 allow 60 bytes, and CCHI is reset to 29 minus CENG when it exceeds
                ' 58.
                If T1 = 27 Or T1 = 28 Or T1 = 29 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 60 Then
                            MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 58 Then ExpOdrToHistory.CCHI = 29 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Indices 24 and 26 allow 50 bytes, with CCHI above 48 becoming 24 minus CENG.
                If T1 = 24 Or T1 = 26 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 50 Then
                            MsgBox("你你輸入的字元有超過 50 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 48 Then ExpOdrToHistory.CCHI = 24 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Indices 31 and 32 allow 51 bytes, but the CCHI reset uses the same threshold of
                ' 48 and value of 24 as the 50-byte case.
                If T1 = 31 Or T1 = 32 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 51 Then
                            MsgBox("你你輸入的字元有超過 51 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 48 Then ExpOdrToHistory.CCHI = 24 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Index 30 alone allows 55 bytes.
                If T1 = 30 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 55 Then
                            MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 53 Then ExpOdrToHistory.CCHI = 26.5 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Index 23 allows 14 bytes, the tightest limit in block 1. When CCHI is above 12
                ' it becomes 6 minus CENG.
                If T1 = 23 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 14 Then
                            MsgBox("你你輸入的字元有超過 14 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 12 Then ExpOdrToHistory.CCHI = 6 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Enter and Down both step to the next index, and at 32 they pin focus on Text832,
                ' so the last box never wraps. For example, T1 = 31 moves to Text832 and sets T1
                ' to 32.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 32 Then
                        ' Because + binds tighter than &, the index is incremented before being
                        ' appended. For example, T1 = 9 gives Text810.
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text832.Focus()
                        T1 = 32
                    End If
                End If
                ' Up steps back to the previous index and stays on Text80 when T1 is 0.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        ' T1 - 1 is evaluated before concatenation, so T1 = 10 targets Text89.
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Me.Text80.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 32 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text832.Focus()
                        T1 = 32
                    End If
                End If
            End If
            ' Block 2 covers indices 33–52 with a single 80-byte limit. Unlike block 1, it leaves
            ' the Text1 companion boxes untouched.
            If OTEXPN = "2" Then
                If T1 >= 33 And T1 <= 52 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            ' The reset threshold here is 73 rather than the 78 used for the
                            ' 80-byte boxes in block 1. CCHI values of 74–78 are therefore
                            ' replaced by 39 minus CENG here but not there.
                            If ExpOdrToHistory.CCHI > 73 Then ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Navigation is clamped to 33–52, so Up from Text833 and Enter or Down from
                ' Text852 leave focus where it is.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text852.Focus()
                        T1 = 52
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 33 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Me.Text833.Focus()
                        T1 = 33
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text852.Focus()
                        T1 = 52
                    End If
                End If
            End If
            ' Block 3 repeats block 2 for indices 53–72, with the same 80-byte rule and
            ' thresholds, bounded by Text853 and Text872.
            If OTEXPN = "3" Then
                If T1 >= 53 And T1 <= 72 Then
                    If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 73 Then ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                If e.KeyCode = Keys.Enter Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text872.Focus()
                        T1 = 72
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 53 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Me.Text853.Focus()
                        T1 = 53
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text872.Focus()
                        T1 = 72
                    End If
                End If
            End If
            ' Block 4 is reachable only for the listed print forms. For any other non-ADVFA form,
            ' an OTEXPN of 4 gets neither checks nor navigation.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INEXCEL" Or ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                If OTEXPN = "4" Then
                    ' Only the odd indices 77 to 99 are length-checked, each at 55 bytes. The even
                    ' indices in the block and indices 73–76 are navigated but never checked.
                    If T1 = 77 Or T1 = 79 Or T1 = 81 Or T1 = 83 Or T1 = 85 Or T1 = 87 Or T1 = 89 Or T1 = 91 Or T1 = 93 Or T1 = 95 Or T1 = 97 Or T1 = 99 Then
                        If e.KeyCode <> System.Windows.Forms.Keys.Back And e.KeyCode <> System.Windows.Forms.Keys.Delete Then
                            ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ExpOdrToHistory.ChrChk()
                            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 55 Then
                                MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                                ' CCHI above 52 becomes 26 minus CENG. For example, CCHI 54 and
                                ' CENG 3 sum to 57, above 55; CCHI becomes 23, and 23 + 3 − 1 = 25
                                ' characters are kept.
                                If ExpOdrToHistory.CCHI > 52 Then ExpOdrToHistory.CCHI = 26 - ExpOdrToHistory.CENG
                                Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    ' Enter and Down stop at Text8100 and Up stops at Text873, so the navigable
                    ' range runs from 73 to 100 even though the checks start at 77.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Me.Text8100.Focus()
                            T1 = 100
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        If T1 > 73 Then
                            Me.Controls("Text8" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Me.Text873.Focus()
                            T1 = 73
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Me.Text8100.Focus()
                            T1 = 100
                        End If
                    End If
                End If
            End If
        Else
            ' For ADVFA the first block covers indices 0–19 with no length checks. Enter and Down
            ' stop at Text819, and Up stops at Text80.
            If T1 <= 19 Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text819.Focus()
                        T1 = 19
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Me.Text80.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text819.Focus()
                        T1 = 19
                    End If
                End If
            End If
            ' The second ADVFA block covers 101–109. Since the test is strictly greater than 100,
            ' T1 values from 20 through 100 match neither block, and the keys then change nothing
            ' here.
            If T1 > 100 And T1 <= 109 Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text8109.Focus()
                        T1 = 109
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    ' Up from 101 keeps focus on Text8101, so navigation never crosses back into
                    ' the 0–19 block. Likewise, Enter or Down at 19 stays on Text819 rather than
                    ' jumping ahead to 101.
                    If T1 > 101 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Me.Text8101.Focus()
                        T1 = 101
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Me.Text8109.Focus()
                        T1 = 109
                    End If
                End If
            End If
        End If
    End Sub

End Class
