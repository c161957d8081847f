' Checks and moves between the numbered Text8 boxes of the ExpPkInvPSpecial form from a single
' KeyDown handler. The handler never reads sender. Instead it uses the form-level index T1 to find
' the active box, Text8<T1>, and updates T1 on every focus move it makes. Outside the ADVFA print
' form, the active box's text goes into CHRTYPE and ChrChk is called. CCHI plus CENG is then
' compared with a byte limit chosen by OTEXPN, PRTFORM and T1, and an overlong value is cut back.
' Return, Up and Down then step T1 within the group's range, and F5 under CaseType RT fills
' Text8101 from Rs29.
Imports ADODB
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

#Region "Event"
    ''' <summary>
    ''' Wired to all 111 boxes from Text80 to Text8110. T1 must already hold the index of the box
    ''' that has focus, because boxes are found by building names such as "Text8" &amp; T1.
    ''' Controls(name) searches only the form's direct children and returns Nothing when no box has
    ''' that name, so the .Text access that follows would then fail.
    ''' </summary>
    Private Sub Text80_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Text80.KeyDown, Text81.KeyDown, Text82.KeyDown, Text83.KeyDown, Text84.KeyDown, Text85.KeyDown, Text86.KeyDown, Text87.KeyDown, Text88.KeyDown, Text89.KeyDown, Text810.KeyDown, Text811.KeyDown, Text812.KeyDown, Text813.KeyDown, Text814.KeyDown, Text815.KeyDown, Text816.KeyDown, Text817.KeyDown, Text818.KeyDown, Text819.KeyDown, Text820.KeyDown, Text821.KeyDown, Text822.KeyDown, Text823.KeyDown, Text824.KeyDown, Text825.KeyDown, Text826.KeyDown, Text827.KeyDown, Text828.KeyDown, Text829.KeyDown, Text830.KeyDown, Text831.KeyDown, Text832.KeyDown, Text833.KeyDown, Text834.KeyDown, Text835.KeyDown, Text836.KeyDown, Text837.KeyDown, Text838.KeyDown, Text839.KeyDown, Text840.KeyDown, Text841.KeyDown, Text842.KeyDown, Text843.KeyDown, Text844.KeyDown, Text845.KeyDown, Text846.KeyDown, Text847.KeyDown, Text848.KeyDown, Text849.KeyDown, Text850.KeyDown, Text851.KeyDown, Text852.KeyDown, Text853.KeyDown, Text854.KeyDown, Text855.KeyDown, Text856.KeyDown, Text857.KeyDown, Text858.KeyDown, Text859.KeyDown, Text860.KeyDown, Text861.KeyDown, Text862.KeyDown, Text863.KeyDown, Text864.KeyDown, Text865.KeyDown, Text866.KeyDown, Text867.KeyDown, Text868.KeyDown, Text869.KeyDown, Text870.KeyDown, Text871.KeyDown, Text872.KeyDown, Text873.KeyDown, Text874.KeyDown, Text875.KeyDown, Text876.KeyDown, Text877.KeyDown, Text878.KeyDown, Text879.KeyDown, Text880.KeyDown, Text881.KeyDown, Text882.KeyDown, Text883.KeyDown, Text884.KeyDown, Text885.KeyDown, Text886.KeyDown, Text887.KeyDown, Text888.KeyDown, Text889.KeyDown, Text890.KeyDown, Text891.KeyDown, Text892.KeyDown, Text893.KeyDown, Text894.KeyDown, Text895.KeyDown, Text896.KeyDown, Text897.KeyDown, Text898.KeyDown, Text899.KeyDown, Text8100.KeyDown, Text8101.KeyDown, Text8102.KeyDown, Text8103.KeyDown, Text8104.KeyDown, Text8105.KeyDown, Text8106.KeyDown, Text8107.KeyDown, Text8108.KeyDown, Text8109.KeyDown, Text8110.KeyDown
        ' Assigning T1 to itself changes nothing. Every test below uses whatever value earlier
        ' code left in T1.
        T1 = T1
        'To calculate the length of a string (Might be different from the length in the database)

        If PRTFORM <> "ADVFA" Then
            ' OTEXPN selects one group of boxes: 1 covers indices 0 to 32 plus the F5 box 101, 2
            ' covers 33 to 52, 3 covers 53 to 72, and 4 covers 73 to 100 for some print forms.
            ' Each group tests a different OTEXPN value, so at most one group runs per key.
            If OTEXPN = "1" Then

                'To Control or limite the length of a proper string

                If T1 >= 0 And T1 <= 9 Then
                    If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                        ' The shared CHRTYPE must hold this box's trimmed text before ChrChk is
                        ' called with no argument, because CCHI and CENG are compared straight
                        ' after it.
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ChrChk()
                        ' The message says the input exceeds the stated number of bytes and that a
                        ' Chinese character counts as 2 bytes. CCHI plus CENG is the total
                        ' compared with that limit.
                        If CCHI + CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            ' Worked example: with CCHI 30 and CENG 2, CCHI is over 28 and becomes
                            ' 14 - 2 = 12, so the next line keeps Left(CHRTYPE, 12 + 2 - 1), the
                            ' first 13 characters. With CCHI 20 and CENG 12 the reset is skipped
                            ' and Left is asked for 31 characters.
                            If CCHI > 28 Then CCHI = 14 - CENG
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            ' Mid(..., 1, 19) keeps the first 19 characters of the Text1 box with
                            ' the same index. Only the OTEXPN 1 group touches a Text1 box.
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            ' Refresh repaints the shortened text at once, and Focus returns the
                            ' caret to the box that was just cut. A Return, Up or Down handled
                            ' later in this same call still moves focus on.
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Indices 10 to 19 allow 20 bytes. When CCHI is over 18 it becomes 9 - CENG, so
                ' CCHI 20 with CENG 1 gives 8 and keeps Left(CHRTYPE, 8).
                If T1 >= 10 And T1 <= 19 Then
                    If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ChrChk()
                        If CCHI + CENG > 20 Then
                            MsgBox("你你輸入的字元有超過 20 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 18 Then CCHI = 9 - CENG
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Indices 20 and 21 allow 80 bytes. CCHI over 78 becomes 39 - CENG, so CCHI 80
                ' with CENG 0 keeps the first 38 characters.
                If T1 = 20 Or T1 = 21 Then
                    If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ChrChk()
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 78 Then CCHI = 39 - CENG
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Index 22 uses the same 30-byte rule as indices 0 to 9.
                If T1 = 22 Then
                    If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ChrChk()
                        If CCHI + CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 28 Then CCHI = 14 - CENG
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' The limits for indices 23 to 32 depend on the print form. The forms listed here
                ' get the rules below, and every other form takes the Else branch with its 80- and
                ' 60-byte limits.
                If PRTFORM = "PKPRNT" Or PRTFORM = "PKMAIL" Or PRTFORM = "PKEXCEL" Or PRTFORM = "NCMINV" Or PRTFORM = "INPRNT" Or PRTFORM = "INMAIL" Or PRTFORM = "INEXCEL" Or PRTFORM = "WTPRNT" Or PRTFORM = "WTEXCEL" Or PRTFORM = "PIFBND" Or PRTFORM = "RTMEXICO" Or PRTFORM = "MEXICOPK" Then

                    ' Index 23 allows 14 bytes. CCHI over 12 becomes 6 - CENG, so CCHI 14 with
                    ' CENG 0 keeps Left(CHRTYPE, 5).
                    If T1 = 23 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 14 Then
                                MsgBox("你你輸入的字元有超過 14 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 12 Then CCHI = 6 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Indices 24 and 26 allow 50 bytes. CCHI over 48 becomes 24 - CENG, so CCHI 50
                    ' with CENG 2 gives 22 and keeps 22 + 2 - 1 = 23 characters.
                    If T1 = 24 Or T1 = 26 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 50 Then
                                MsgBox("你你輸入的字元有超過 50 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 48 Then CCHI = 24 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Index 25 uses the 30-byte rule, separate from its neighbours 24 and 26.
                    If T1 = 25 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 30 Then
                                MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 28 Then CCHI = 14 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Indices 27, 28 and 29 allow 60 bytes. CCHI over 58 becomes 29 - CENG, so
                    ' CCHI 60 with CENG 0 keeps 28 characters.
                    If T1 = 27 Or T1 = 28 Or T1 = 29 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 58 Then CCHI = 29 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Index 30 allows 55 bytes.
                    If T1 = 30 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 55 Then
                                MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                                ' VB's / operator gives 53 / 2 = 26.5, so with CENG 3 the value
                                ' assigned to CCHI is 23.5. What is stored depends on CCHI's
                                ' declared type.
                                If CCHI > 53 Then CCHI = 53 / 2 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Indices 31 and 32 allow 51 bytes. Above 49, CCHI becomes 49 / 2 - CENG,
                    ' which is 24.5 - CENG before it is stored.
                    If T1 = 31 Or T1 = 32 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 51 Then
                                MsgBox("你你輸入的字元有超過 51 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 49 Then CCHI = 49 / 2 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Index 101 is the box F5 fills, and it allows 60 bytes.
                    If T1 = 101 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                ' The reset happens only when CCHI alone is above 60. CCHI 62 with
                                ' CENG 0 keeps 29 characters, while CCHI 40 with CENG 25 is not
                                ' reset and asks Left for 64.
                                If CCHI > 60 Then CCHI = 30 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                Else
                    'Length 80

                    If T1 = 23 Or T1 = 24 Or T1 = 25 Or T1 = 26 Or T1 = 27 Or T1 = 28 Then
                        ' For forms not listed above, indices 23 to 28 share the 80-byte rule of
                        ' indices 20 and 21.
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 80 Then
                                MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 78 Then CCHI = 39 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Indices 29 to 31 allow 60 bytes here. Index 32 has no length check in this
                    ' branch.
                    If T1 = 29 Or T1 = 30 Or T1 = 31 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 58 Then CCHI = 29 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Index 101 keeps the same 60-byte rule in both branches.
                    If T1 = 101 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 60 Then
                                MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                                If CCHI > 60 Then CCHI = 30 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                End If
                ' Navigation runs after the length check, so the box being left is checked under
                ' the old T1 before T1 moves. At index 32 or above, including 101, Return clamps
                ' to Text832 and sets T1 to 32.
                If e.KeyCode = Keys.Return Then
                    If T1 < 32 Then
                        ' + binds tighter than & in VB, so "Text8" & T1 + 1 with T1 = 5 gives
                        ' "Text86", not "Text851".
                        Me.Controls("Text8" & T1 + 1).Focus()
                        ' T1 changes together with the focus, so the next KeyDown checks the box
                        ' that now holds the caret.
                        T1 = T1 + 1
                    Else
                        TEXT832.Focus()
                        T1 = 32
                    End If
                End If

                ' Up at index 0 stays on Text80. From 101 it goes to Text8100 and sets T1 to 100,
                ' an index this group never length-checks.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TEXT80.Focus()
                        T1 = 0
                    End If
                End If

                ' Down follows the same steps and the same upper bound of 32 as Return.
                If e.KeyCode = Keys.Down Then
                    If T1 < 32 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT832.Focus()
                        T1 = 32
                    End If
                End If

                ' F5 is neither Back nor Delete, so the box being left has already been
                ' length-checked under its old index before focus jumps to Text8101.
                If e.KeyCode = Keys.F5 Then
                    ' T1 is set to 101 on every F5, even when CaseType is not "RT" and nothing is
                    ' filled in. Focus moves to Text8101 with it, so the next key checks the box
                    ' that holds the caret.
                    TEXT8101.Focus()
                    T1 = 101
                    ' The address lookup runs only when CaseType is RT. Rs2 must be open on a
                    ' current row for its TLE field to be read.
                    If CaseType = "RT" Then
                        ' A null or blank TLE skips the lookup and empties Text8101. AndAlso
                        ' ensures Trim never receives a DBNull value.
                        If Not IsDBNull(Rs2.Fields("TLE").Value) AndAlso Trim(Rs2.Fields("TLE").Value) <> "" Then
                            OpenRs29()
                            ' Requery reruns Rs29's query so the seek works on current rows.
                            Rs29.Requery()
                            ' ADO's Seek searches on the recordset's current index, so Index must
                            ' be set to SNME before the call.
                            Rs29.Index = "SNME"
                            Rs29.Seek(Rs2.Fields("TLE").Value)
                            ' After a Seek that finds no match there is no current row, which EOF
                            ' or BOF reports. Text8101 is then cleared without a message.
                            If Rs29.EOF Or Rs29.BOF Then
                                TEXT8101.Text = ""
                            Else
                                ' The message says the directory entry's address 3 has no value. A
                                ' blank ADDE clears the box even when ADDF holds text.
                                If IsDBNull(Rs29.Fields("ADDE").Value) OrElse Trim(Rs29.Fields("ADDE").Value) = "" Then
                                    TEXT8101.Text = ""
                                    MsgBox("該客戶名錄地址3沒有值")
                                Else
                                    ' ADDF is appended directly after ADDE with no separator, and
                                    ' only when ADDF is neither null nor blank.
                                    If IsDBNull(Rs29.Fields("ADDF").Value) OrElse Trim(Rs29.Fields("ADDF").Value) = "" Then
                                        TEXT8101.Text = Rs29.Fields("ADDE").Value
                                    Else
                                        TEXT8101.Text = Rs29.Fields("ADDE").Value & Rs29.Fields("ADDF").Value
                                    End If
                                End If
                            End If
                        Else
                            TEXT8101.Text = ""
                        End If
                        ' Rs29 and Conn29 are closed only when RsOp29 reads Y, and the flag is set
                        ' to N at the same time. This runs on every RT press, whether or not a
                        ' match was found.
                        If RsOp29 = "Y" Then
                            Rs29.Close()
                            Conn29.Close()
                            RsOp29 = "N"
                        End If
                    End If
                End If

            End If


            ' The OTEXPN 2 group covers indices 33 to 52, all with an 80-byte limit, and never
            ' touches a Text1 box.
            If OTEXPN = "2" Then
                If T1 >= 33 And T1 <= 52 Then
                    If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ChrChk()
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            ' Here CCHI is reset once it is above 73 rather than 78. CCHI 75 with
                            ' CENG 0 becomes 39 and keeps 38 characters.
                            If CCHI > 73 Then CCHI = 39 - CENG
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Return and Down stop at Text852. From an index below 33, such as 10, Return
                ' steps to Text811, while Up jumps straight to Text833.
                If e.KeyCode = Keys.Return Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT852.Focus()
                        T1 = 52
                    End If
                End If

                ' Up stops at Text833, so repeated presses cannot leave the 33 to 52 range from
                ' inside it.
                If e.KeyCode = Keys.Up Then
                    If T1 > 33 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TEXT833.Focus()
                        T1 = 33
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT852.Focus()
                        T1 = 52
                    End If
                End If
            End If

            ' OTEXPN 3 repeats the OTEXPN 2 rules for indices 53 to 72, with the same 80-byte
            ' limit and the same reset above 73.
            If OTEXPN = "3" Then
                If T1 >= 53 And T1 <= 72 Then
                    If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                        CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ChrChk()
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 73 Then CCHI = 39 - CENG
                            Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Navigation here is bounded by Text853 and Text872 in the same way as the OTEXPN
                ' 2 group.
                If e.KeyCode = Keys.Return Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT872.Focus()
                        T1 = 72
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 53 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TEXT853.Focus()
                        T1 = 53
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT872.Focus()
                        T1 = 72
                    End If
                End If
            End If

            ' The OTEXPN 4 group acts only for the print forms listed here. For any other form, no
            ' box in this group is checked or moved.
            If PRTFORM = "INPRNT" Or PRTFORM = "INEXCEL" Or PRTFORM = "INMAIL" Or PRTFORM = "PIFBND" Or PRTFORM = "NTURMK" Or PRTFORM = "RTMEXICO" Or PRTFORM = "NCMPI" Or PRTFORM = "MEXICOPI" Then
                If OTEXPN = "4" Then
                    ' Only the odd indices from 77 to 99 are limited, to 55 bytes. Indices 73 to
                    ' 76 and the even indices up to 100 are not checked.
                    If T1 = 77 Or T1 = 79 Or T1 = 81 Or T1 = 83 Or T1 = 85 Or T1 = 87 Or T1 = 89 Or T1 = 91 Or T1 = 93 Or T1 = 95 Or T1 = 97 Or T1 = 99 Then
                        If Not e.KeyCode = Keys.Back And Not e.KeyCode = Keys.Delete Then
                            CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ChrChk()
                            If CCHI + CENG > 55 Then
                                MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                                ' CCHI over 52 becomes 26 - CENG, so CCHI 56 with CENG 0 keeps 25
                                ' characters.
                                If CCHI > 52 Then CCHI = 26 - CENG
                                Me.Controls("Text8" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If

                    ' Return and Down stop at Text8100, and Up stops at Text873.
                    If e.KeyCode = Keys.Return Then
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            TEXT8100.Focus()
                            T1 = 100
                        End If
                    End If

                    If e.KeyCode = Keys.Up Then
                        If T1 > 73 Then
                            Me.Controls("Text8" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            TEXT873.Focus()
                            T1 = 73
                        End If
                    End If

                    If e.KeyCode = Keys.Down Then
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            TEXT8100.Focus()
                            T1 = 100
                        End If
                    End If
                End If
            End If


        Else
            ' Under ADVFA there is no length checking. Indices 0 to 19 step between Text80 and
            ' Text819.
            If T1 <= 19 Then
                If e.KeyCode = Keys.Return Then
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT819.Focus()
                        T1 = 19
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TEXT80.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT819.Focus()
                        T1 = 19
                    End If
                End If

            End If
            ' Indices 101 to 109 form a second ADVFA group, bounded by Text8101 and Text8109.
            ' Text8110 and indices 20 to 100 get no navigation here. Both Ifs cannot run on one
            ' key, because the first one keeps T1 at 19 or below.
            If T1 > 100 And T1 <= 109 Then
                If e.KeyCode = Keys.Return Then
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT8109.Focus()
                        T1 = 109
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 101 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        TEXT8101.Focus()
                        T1 = 101
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        TEXT8109.Focus()
                        T1 = 109
                    End If
                End If

            End If


        End If

    End Sub

#End Region

End Class
