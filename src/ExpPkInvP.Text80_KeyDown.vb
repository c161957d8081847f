' Enforces per-field byte-length limits and Enter/arrow-key navigation across the Text80 to
' Text8110 boxes of the ExpPkInvP form. One KeyDown handler serves every listed box. It never
' reads sender; it relies on the shared T1 value to know which box is current and updates T1
' whenever it moves focus. ExpTableStru.PRTFORM and OTEXPN decide which fields are checked and
' what their limits are. Each check puts a box's trimmed text in CHRTYPE, calls ChrChk, then reads
' CCHI and CENG. On page 1, F5 also fills Text8101 from a record found through Rs2 and the ADODB
' recordset Rs29.
Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are found by name as "Text8" followed by T1, so T1 = 7 addresses Text87 and T1 =
    ''' 101 addresses Text8101; the Text1 boxes are found the same way. The string indexer of
    ''' Me.Controls searches only the form's own collection and returns Nothing for an unknown name,
    ''' so each box used this way must keep this naming and sit directly on the form, or the .Text
    ''' and .Focus calls throw.
    ''' </summary>
    Private Sub Text80_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles _
    Text8110.KeyDown, Text8109.KeyDown,
    Text8108.KeyDown, Text8107.KeyDown, Text8106.KeyDown, Text8105.KeyDown, Text8104.KeyDown, Text8103.KeyDown,
    Text8102.KeyDown, Text8101.KeyDown, Text8100.KeyDown, Text899.KeyDown, Text898.KeyDown, Text897.KeyDown,
    Text896.KeyDown, Text895.KeyDown, Text894.KeyDown, Text893.KeyDown, Text892.KeyDown, Text891.KeyDown,
    Text890.KeyDown, Text889.KeyDown, Text888.KeyDown, Text887.KeyDown, Text886.KeyDown, Text885.KeyDown,
    Text884.KeyDown, Text883.KeyDown, Text882.KeyDown, Text881.KeyDown, Text880.KeyDown, Text879.KeyDown,
    Text878.KeyDown, Text877.KeyDown, Text876.KeyDown, Text875.KeyDown, Text874.KeyDown, Text873.KeyDown,
    Text872.KeyDown, Text871.KeyDown, Text870.KeyDown, Text869.KeyDown, Text868.KeyDown, Text867.KeyDown,
    Text866.KeyDown, Text865.KeyDown, Text864.KeyDown, Text863.KeyDown, Text862.KeyDown, Text861.KeyDown,
    Text860.KeyDown, Text859.KeyDown, Text858.KeyDown, Text857.KeyDown, Text856.KeyDown, Text855.KeyDown,
    Text854.KeyDown, Text853.KeyDown, Text852.KeyDown, Text851.KeyDown, Text850.KeyDown, Text849.KeyDown,
    Text848.KeyDown, Text847.KeyDown, Text846.KeyDown, Text845.KeyDown, Text844.KeyDown, Text843.KeyDown,
    Text842.KeyDown, Text841.KeyDown, Text840.KeyDown, Text839.KeyDown, Text838.KeyDown, Text837.KeyDown,
    Text836.KeyDown, Text835.KeyDown, Text834.KeyDown, Text833.KeyDown, Text832.KeyDown, Text831.KeyDown,
    Text830.KeyDown, Text829.KeyDown, Text828.KeyDown, Text827.KeyDown, Text826.KeyDown, Text825.KeyDown,
    Text824.KeyDown, Text823.KeyDown, Text822.KeyDown, Text821.KeyDown, Text820.KeyDown, Text819.KeyDown,
    Text818.KeyDown, Text817.KeyDown, Text816.KeyDown, Text815.KeyDown, Text814.KeyDown, Text813.KeyDown,
    Text812.KeyDown, Text811.KeyDown, Text810.KeyDown, Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown,
    Text85.KeyDown, Text84.KeyDown, Text83.KeyDown, Text82.KeyDown, Text81.KeyDown, Text80.KeyDown
        T1 = T1
        ' Length checks and the navigation for pages 1 to 4 run only when PRTFORM is not ADVFA;
        ' ADVFA gets navigation only, in the Else branch further down.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            'table PK's logic
            If OTEXPN = "1" Then
                ' Page 1 (OTEXPN "1") checks fields 0 to 32 and 101 in bands, each with its own
                ' byte limit: 0 to 9 allow 30, 10 to 19 allow 20, 20 and 21 allow 80, and 22
                ' allows 30. The limits for 23 onward depend on PRTFORM.
                If T1 >= 0 And T1 <= 9 Then
                    ' Backspace and Delete skip the check, so an over-long entry can always be
                    ' shortened. KeyDown fires before the key's character reaches the box, so the
                    ' check sees the text as it stood before this keystroke.
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ' CHRTYPE holds the trimmed text, so leading and trailing spaces do not
                        ' count toward the limit and are dropped if the text is cut.
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ' ChrChk must run after CHRTYPE is set and before CCHI and CENG are read.
                        ' The warning message treats CCHI + CENG as a byte count in which a
                        ' Chinese character counts as two.
                        Call ChrChk()
                        If CCHI + CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            ' On overflow the text is cut to CCHI + CENG - 1 characters. For limit
                            ' 30: CCHI 20 and CENG 12 give 32; CCHI is not above 28, so Left keeps
                            ' 31 characters. With CCHI 30 and CENG 2, CCHI becomes 14 - 2 = 12,
                            ' and Left keeps 12 + 2 - 1 = 13 characters.
                            If CCHI > 28 Then
                                CCHI = 14 - CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            ' Whenever this Text8 box overflows, the Text1 box with the same
                            ' number is also trimmed to at most its first 19 characters, whatever
                            ' this band's limit is.
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            ' Focus goes back to the shortened box so typing continues in the same
                            ' field; T1 does not change here.
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Same steps with a 20-byte limit. If CCHI is above 18 it becomes 9 - CENG; for
                ' example CCHI 19 and CENG 3 give CCHI 6, and Left keeps 6 + 3 - 1 = 8 characters.
                If T1 >= 10 And T1 <= 19 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        Call ChrChk()
                        If CCHI + CENG > 20 Then
                            MsgBox("你你輸入的字元有超過 20 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 18 Then
                                CCHI = 9 - CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Fields 20 and 21 allow 80 bytes; a CCHI above 78 becomes 39 - CENG before the
                ' cut.
                If T1 = 20 Or T1 = 21 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        Call ChrChk()
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 78 Then
                                CCHI = 39 - CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Field 22 uses the same 30-byte limit and the same reset as fields 0 to 9.
                If T1 = 22 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        Call ChrChk()
                        If CCHI + CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 28 Then
                                CCHI = 14 - CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Only the listed print forms give fields 23 to 32 and 101 the limits below. Any
                ' other PRTFORM on page 1 takes the Else branch: 80 for 23 to 28, 60 for 29 to 31
                ' and for 101, and no check for 32.
                If ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "PKMAIL" Or _
                ExpTableStru.PRTFORM = "PKEXCEL" Or _
                ExpTableStru.PRTFORM = "NCMINV" Or _
                ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INMAIL" Or _
                ExpTableStru.PRTFORM = "INEXCEL" Or _
                ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "WTEXCEL" Or _
                ExpTableStru.PRTFORM = "PIFBND" Or _
                ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                    ' Field 23 allows 14 bytes. For example CCHI 14 and CENG 1 give 15; CCHI is
                    ' above 12, so it becomes 6 - 1 = 5, and Left keeps 5 + 1 - 1 = 5 characters.
                    If T1 = 23 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 14 Then
                                MsgBox("你你輸入的字元有超過 14 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 12 Then
                                    CCHI = 6 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    ' Fields 24 and 26 share the 50-byte limit, while field 25 between them allows
                    ' 30.
                    If T1 = 24 Or T1 = 26 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 50 Then
                                MsgBox("你你輸入的字元有超過 50 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 48 Then
                                    CCHI = 24 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    If T1 = 25 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 30 Then
                                MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 28 Then
                                    CCHI = 14 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    If T1 = 27 Or T1 = 28 Or T1 = 29 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 58 Then
                                    CCHI = 29 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    If T1 = 30 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 55 Then
                                MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 53 Then
                                    CCHI = 26.5 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    ' Fields 31 and 32 allow 51 bytes here. Field 31 also falls in the 29 to 31
                    ' band of the Else branch, so its limit is 51 or 60 depending on PRTFORM.
                    If T1 = 31 Or T1 = 32 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 51 Then
                                MsgBox("你你輸入的字元有超過 51 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 49 Then
                                    CCHI = 24.5 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    ' Field 101 is the box F5 jumps to; under these print forms it allows 60
                    ' bytes, the same limit as in the Else branch.
                    If T1 = 101 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 60 Then
                                    CCHI = 30 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                Else
                    If T1 = 23 Or T1 = 24 Or T1 = 25 Or T1 = 26 Or T1 = 27 Or T1 = 28 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 80 Then
                                MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 78 Then
                                    CCHI = 39 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    If T1 = 29 Or T1 = 30 Or T1 = 31 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 58 Then
                                    CCHI = 29 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    If T1 = 32 Then
                    End If
                    If T1 = 101 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 60 Then
                                    CCHI = 30 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                End If

                ' Navigation runs after the length checks, so each check applies to the box that
                ' was current when the key was pressed, and only then does T1 move. Enter (13)
                ' steps to the next numbered box and stays on Text832 at the end.
                If e.KeyCode = 13 Then
                    'Down
                    If T1 < 32 Then
                        ' The & operator binds looser than +, so the name is "Text8" & (T1 + 1);
                        ' T1 = 9 gives Text810.
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text832.Focus()
                        T1 = 32
                    End If
                End If
                ' Up (38) steps back one box and stops at Text80. From field 101, Up lands on
                ' Text8100 and sets T1 to 100, while Enter or Down jumps to Text832 because 101 is
                ' not below 32.
                If e.KeyCode = 38 Then
                    'up
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If
                ' Down (40) moves exactly as Enter does.
                If e.KeyCode = 40 Then
                    'Down
                    If T1 < 32 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text832.Focus()
                        T1 = 32
                    End If
                End If
                ' F5 moves focus to Text8101 and sets T1 to 101, so later keys are checked as
                ' field 101. It only fills Text8101 when CaseType is RT. The length
                ' check for the old T1 has already run above.
                If e.KeyCode = Keys.F5 Then
                    Text8101.Focus()
                    T1 = 101
                    ' The lookup runs only when CaseType is RT; otherwise F5 just moves focus and
                    ' Text8101 keeps its contents.
                    If CaseType = "RT" Then
                        ' The lookup key is the TLE field of Rs2's current row. A null or blank
                        ' TLE clears Text8101 without calling OpenRs29.
                        If Not IsDBNull(Rs2.Fields("TLE").Value) AndAlso Trim(Rs2.Fields("TLE").Value) <> "" Then
                            ' OpenRs29 runs before Rs29 is used, and Requery re-reads the
                            ' recordset so the Seek sees its current rows.
                            Call OpenRs29()
                            Rs29.Requery()
                            ' ADO's Seek searches the index named in Index, so SNME must be set
                            ' before Seek matches TLE against it.
                            Rs29.Index = "SNME"
                            Rs29.Seek(Rs2.Fields("TLE").Value)
                            ' When Seek finds no match, ADO leaves the recordset at EOF, so either
                            ' flag means no record was found and the box is cleared.
                            If (Rs29.EOF Or Rs29.BOF) Then
                                Text8101.Text = ""
                            Else
                                ' If the found record has an empty ADDE, the box is cleared and a
                                ' message says the customer's address field is empty, even when
                                ' ADDF has a value.
                                If IsDBNull(Rs29.Fields("ADDE").Value) OrElse Trim(Rs29.Fields("ADDE").Value) = "" Then
                                    Text8101.Text = ""
                                    MsgBox("該客戶名錄地址3沒有值")
                                Else
                                    If IsDBNull(Rs29.Fields("ADDF").Value) OrElse Trim(Rs29.Fields("ADDF").Value) = "" Then
                                        Text8101.Text = Rs29.Fields("ADDE").Value
                                    Else
                                        ' ADDE and ADDF are joined with no separator, so "AB" and
                                        ' "CD" give "ABCD".
                                        Text8101.Text = Rs29.Fields("ADDE").Value & Rs29.Fields("ADDF").Value
                                    End If
                                End If
                            End If
                        Else
                            Text8101.Text = ""
                        End If
                        ' Rs29 and Conn29 are closed only when RsOp29 is "Y". Setting RsOp29 back
                        ' to "N" lets later code testing it see them as closed.
                        If RsOp29 = "Y" Then
                            Rs29.Close()
                            Conn29.Close()
                            RsOp29 = "N"
                        End If
                    End If
                End If
            End If
            If OTEXPN = "2" Then
                'expbook's logic
                If T1 >= 33 And T1 <= 52 Then
                    ' Page 2 (OTEXPN "2") checks fields 33 to 52, all at 80 bytes, and unlike page
                    ' 1 leaves the Text1 boxes alone. CCHI is reset when above 73: CCHI 76 and
                    ' CENG 6 give 82, CCHI becomes 39 - 6 = 33, and Left keeps 38 characters.
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        Call ChrChk()
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 73 Then
                                CCHI = 39 - CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Enter and Down stop at Text852 and Up stops at Text833, so focus stays inside
                ' this page's range.
                If e.KeyCode = 13 Then
                    'Down
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text852.Focus()
                        T1 = 52
                    End If
                End If
                If e.KeyCode = 38 Then
                    If T1 > 33 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text833.Focus()
                        T1 = 33
                    End If
                End If
                If e.KeyCode = 40 Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text852.Focus()
                        T1 = 52
                    End If
                End If

            End If
            ' Page 3 repeats page 2 for fields 53 to 72, with the same 80-byte limit and the same
            ' reset when CCHI is above 73.
            If (OTEXPN = "3") Then
                'expbook's logic
                If T1 >= 53 And T1 <= 72 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        Call ChrChk()
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 73 Then
                                CCHI = 39 - CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Navigation here is clamped between Text853 and Text872.
                If e.KeyCode = 13 Then
                    'Down
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text872.Focus()
                        T1 = 72
                    End If
                End If
                If e.KeyCode = 38 Then
                    If T1 > 53 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text853.Focus()
                        T1 = 53
                    End If
                End If
                If e.KeyCode = 40 Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text872.Focus()
                        T1 = 72
                    End If
                End If
            End If
            ' Page 4 is handled only for these print forms; for any other PRTFORM, OTEXPN "4"
            ' gives no check and no navigation.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "INEXCEL" Or _
                ExpTableStru.PRTFORM = "INMAIL" Or ExpTableStru.PRTFORM = "PIFBND" _
                Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Or _
                ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                If OTEXPN = "4" Then
                    'expbook's logic
                    If T1 = 77 Or T1 = 79 Or T1 = 81 Or T1 = 83 Or T1 = 85 Or T1 = 87 Or _
                        T1 = 89 Or T1 = 91 Or T1 = 93 Or T1 = 95 Or T1 = 97 Or T1 = 99 Then

                        ' Only the odd fields 77 to 99 are length-checked, at 55 bytes; 73 to 76,
                        ' the even fields and 100 are navigated but not checked. Example: CCHI 54
                        ' and CENG 4 give 58; CCHI is above 52, so it becomes 26 - 4 = 22, and
                        ' Left keeps 25 characters.
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            Call ChrChk()
                            If CCHI + CENG > 55 Then
                                MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 52 Then
                                    CCHI = 26 - CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    ' Navigation covers 73 to 100: Enter and Down stop at Text8100, and Up stops
                    ' at Text873.
                    If e.KeyCode = 13 Then
                        'Down
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text8100.Focus()
                            T1 = 100
                        End If
                    End If
                    If e.KeyCode = 38 Then
                        If T1 > 73 Then
                            Me.Controls("Text8" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text873.Focus()
                            T1 = 73
                        End If
                    End If
                    If e.KeyCode = 40 Then
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text8100.Focus()
                            T1 = 100
                        End If
                    End If
                End If
            End If
        Else
            ' ADVFA forms get no length checks; only the 0 to 19 and 101 to 109 groups navigate.
            ' This block runs first and never moves T1 above 19, so the block below cannot act on
            ' the same key.
            If T1 <= 19 Then
                If e.KeyCode = 13 Then
                    'Down
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text819.Focus()
                        T1 = 19
                    End If
                End If
                If e.KeyCode = 38 Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = 40 Then
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text819.Focus()
                        T1 = 19
                    End If
                End If
            End If
            ' T1 from 101 to 109 moves within Text8101 to Text8109 and is clamped at both ends; T1
            ' from 20 to 100 gets no navigation under ADVFA.
            If T1 > 100 And T1 <= 109 Then
                If e.KeyCode = 13 Then
                    'Down
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text8109.Focus()
                        T1 = 109
                    End If
                End If
                If e.KeyCode = 38 Then
                    If T1 > 101 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text8101.Focus()
                        T1 = 101
                    End If
                End If
                If e.KeyCode = 40 Then
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text8109.Focus()
                        T1 = 109
                    End If
                End If
            End If
        End If
    End Sub


End Class
