' Enforces per-field length limits and keyboard navigation for a long series of text boxes named
' Text8 followed by a number, all served by one KeyDown handler. The form-level field T1 holds the
' number of the box the handler acts on, and each branch both reads it to build control names and
' updates it whenever focus moves. ExpTableStru.PRTFORM and OTEXPN pick which index range is
' active, which length limit applies and where navigation is clamped. Length checks go through
' ExpOdrToHistory by setting CHRTYPE, calling ChrChk and then reading CCHI and CENG. F5 fills
' Text8101 from a record looked up through Rs29.
Imports ADODB
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Scripting
Imports System
Imports Microsoft.VisualBasic.FileIO.FileSystem


Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control names are built from T1, not from sender, so T1 must already match the focused box.
    ''' Each branch that moves focus also updates T1 to keep them in step. KeyDown fires before the
    ''' typed character reaches the box, so every length check measures the text as it stood before
    ''' this keystroke.
    ''' </summary>
    Private Sub Text80_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _
        Text821.KeyDown, Text820.KeyDown, Text819.KeyDown, Text818.KeyDown, Text817.KeyDown, Text816.KeyDown,
        Text815.KeyDown, Text814.KeyDown, Text813.KeyDown, Text812.KeyDown, Text811.KeyDown, Text810.KeyDown,
        Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown, Text85.KeyDown, Text84.KeyDown,
        Text83.KeyDown, Text82.KeyDown, Text81.KeyDown, Text80.KeyDown, Text8110.KeyDown, Text8109.KeyDown,
        Text8108.KeyDown, Text8107.KeyDown, Text8104.KeyDown, Text8103.KeyDown, Text8102.KeyDown, Text8100.KeyDown,
        Text899.KeyDown, Text897.KeyDown, Text896.KeyDown, Text8101.KeyDown, Text898.KeyDown, Text895.KeyDown,
        Text894.KeyDown, Text893.KeyDown, Text892.KeyDown, Text891.KeyDown, Text890.KeyDown, Text889.KeyDown,
        Text887.KeyDown, Text886.KeyDown, Text884.KeyDown, Text885.KeyDown, Text883.KeyDown, Text888.KeyDown,
        Text882.KeyDown, Text881.KeyDown, Text880.KeyDown, Text879.KeyDown, Text878.KeyDown, Text877.KeyDown,
        Text876.KeyDown, Text875.KeyDown, Text874.KeyDown, Text873.KeyDown, Text872.KeyDown, Text871.KeyDown,
        Text870.KeyDown, Text869.KeyDown, Text868.KeyDown, Text867.KeyDown, Text866.KeyDown, Text865.KeyDown,
        Text864.KeyDown, Text863.KeyDown, Text862.KeyDown, Text861.KeyDown, Text860.KeyDown, Text859.KeyDown,
        Text858.KeyDown, Text857.KeyDown, Text856.KeyDown, Text855.KeyDown, Text854.KeyDown, Text853.KeyDown,
        Text852.KeyDown, Text851.KeyDown, Text850.KeyDown, Text849.KeyDown, Text848.KeyDown, Text847.KeyDown,
        Text846.KeyDown, Text845.KeyDown, Text844.KeyDown, Text843.KeyDown, Text842.KeyDown, Text841.KeyDown,
        Text840.KeyDown, Text839.KeyDown, Text838.KeyDown, Text837.KeyDown, Text833.KeyDown, Text836.KeyDown,
        Text835.KeyDown, Text834.KeyDown, Text832.KeyDown, Text831.KeyDown, Text830.KeyDown, Text829.KeyDown,
        Text828.KeyDown, Text827.KeyDown, Text826.KeyDown, Text825.KeyDown, Text824.KeyDown, Text823.KeyDown,
        Text822.KeyDown, Text8105.KeyDown, Text8106.KeyDown
        T1 = T1
        ' The ADVFA form (the Else branch) only does navigation, over indices 0–19 and 101–109,
        ' and never checks length. All other forms split further on OTEXPN.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            ' Layout "1" covers indices 0–32. Each index group below has its own byte limit and
            ' truncation rule, and Enter, Up and Down navigation is clamped to 0..32.
            If OTEXPN = "1" Then
                ' Boxes 0–9 allow 30 units, where the unit is the sum of CCHI and CENG after
                ' ChrChk. The message tells the user the limit is in bytes and that a Chinese
                ' character takes 2.
                If ((T1 >= 0) And (T1 <= 9)) Then
                    ' Back and Delete skip the check, so shortening an over-long entry never
                    ' brings the warning back.
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ' CHRTYPE is the input that ChrChk works on, and the code reads CCHI and
                        ' CENG right after the call. The same set, call and read sequence repeats
                        ' in every group, so this order must be kept.
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        ' Groups differ only in the limit, the CCHI threshold and the replacement
                        ' value. Changing one group's limit means changing all three numbers
                        ' together.
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            ' When CCHI alone exceeds 28 it is replaced before truncating. For
                            ' example, CCHI=30 and CENG=2 give a sum of 32, which is over 30. CCHI
                            ' becomes 14-2=12, so the text is cut to Left(text, 13).
                            If ExpOdrToHistory.CCHI > 28 Then
                                ExpOdrToHistory.CCHI = 14 - ExpOdrToHistory.CENG
                            End If
                            ' The text is cut to sum-1 characters. For example, CCHI=10 and
                            ' CENG=22 give 32, which is over 30. CCHI is not above 28, so the box
                            ' keeps Left(text, 31). The result is trimmed and written back into
                            ' the same box.
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            ' The paired box has the same number after a "Text1" prefix, so T1=5
                            ' gives "Text15" and T1=20 gives "Text120". Its text is cut to its
                            ' first 19 characters whenever the Text8 box overflows.
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            ' Refresh repaints the shortened text at once, and Focus keeps the
                            ' caret in the box just cut. If the key was Enter, Up or Down, the
                            ' navigation below still runs afterwards and moves focus on.
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' Boxes 10–19 allow 20. Above 18, CCHI becomes 9-CENG. For example, CCHI=19 and
                ' CENG=2 give 21, so CCHI becomes 7 and the box keeps Left(text, 8).
                If ((T1 >= 10) And (T1 <= 19)) Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 20 Then
                            MsgBox("你你輸入的字元有超過 20 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 18 Then
                                ExpOdrToHistory.CCHI = 9 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Boxes 20 and 21 allow 80. Above 78, CCHI becomes 39-CENG. For example, CCHI=79
                ' and CENG=3 give 82, so CCHI becomes 36 and the box keeps 38 characters.
                If T1 = 20 Or T1 = 21 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 78 Then
                                ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Boxes 22 and 25 use the same 30 limit and the same 28 and 14 constants as boxes
                ' 0–9.
                If T1 = 22 Or T1 = 25 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 28 Then
                                ExpOdrToHistory.CCHI = 14 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Boxes 27, 28 and 29 allow 60. Above 58, CCHI becomes 29-CENG. For example,
                ' CCHI=59 and CENG=4 give 63, so CCHI becomes 25 and the box keeps 28 characters.
                If T1 = 27 Or T1 = 28 Or T1 = 29 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 60 Then
                            MsgBox("你你輸入的字元有超過 60 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 58 Then
                                ExpOdrToHistory.CCHI = 29 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Boxes 24 and 26 allow 50. Above 48, CCHI becomes 24-CENG. For example, CCHI=49
                ' and CENG=2 give 51, so CCHI becomes 22 and the box keeps 23 characters.
                If T1 = 24 Or T1 = 26 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 50 Then
                            MsgBox("你你輸入的字元有超過 50 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 48 Then
                                ExpOdrToHistory.CCHI = 24 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Boxes 31 and 42 allow 51 but use the same 48 and 24 constants as the 50-unit
                ' group. Box 42 lies outside the 0–32 navigation range of this layout.
                If T1 = 31 Or T1 = 42 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 51 Then
                            MsgBox("你你輸入的字元有超過 51 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 48 Then
                                ExpOdrToHistory.CCHI = 24 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Box 30 allows 55. Above 53, CCHI is set to half of 53 minus CENG.
                If T1 = 30 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 55 Then
                            MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 53 Then
                                ExpOdrToHistory.CCHI = 53 / 2 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Box 23 allows 14. Above 12, CCHI becomes 6-CENG. For example, CCHI=14 and CENG=1
                ' give 15, so CCHI becomes 5 and the box keeps Left(text, 5).
                If T1 = 23 Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 14 Then
                            MsgBox("你你輸入的字元有超過 14 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 12 Then
                                ExpOdrToHistory.CCHI = 6 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text1" & T1).Text = Trim(Mid(Me.Controls("Text1" & T1).Text, 1, 19))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If

                ' In "Text8" & T1 + 1, the + binds tighter than &, so the number is added first.
                ' T1=9 gives "Text810", not "Text891".
                If e.KeyCode = Keys.Enter Then
                    If T1 < 32 Then
                        ' The control is focused before T1 changes, so the name is still built
                        ' from the old index plus one.
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text832.Focus()
                        T1 = 32
                    End If
                End If

                ' Up steps back one box and stops at box 0. Repeated presses at the top keep focus
                ' on Text80.
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If

                ' Down behaves exactly like Enter: it advances one box and stops at Text832.
                If e.KeyCode = Keys.Down Then
                    If T1 < 32 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text832.Focus()
                        T1 = 32
                    End If
                End If

                ' F5 is handled only in layout "1".
                If e.KeyCode = Keys.F5 Then
                    ' Focus moves to Text8101 and T1 becomes 101 with it, whichever field had focus
                    ' and even when CaseType is not "RT".
                    Text8101.Focus()
                    T1 = 101
                    ' The lookup only runs when CaseType is "RT". It needs Rs2 to be positioned on
                    ' a record whose TLE field names the entry to find.
                    If CaseType = "RT" Then
                        ' A null or blank TLE clears Text8101 without opening Rs29.
                        If Not IsDBNull(Rs2.Fields("TLE").Value) AndAlso
                            Trim(Rs2.Fields("TLE").Value) <> "" Then
                            ' Rs29 is opened and requeried before the seek, so the lookup sees
                            ' current data.
                            OpenRs29()
                            Rs29.Requery()
                            ' Seek uses the SNME index, so Index must be set before Seek. TLE is
                            ' matched against that index's key.
                            Rs29.Index = "SNME"
                            Rs29.Seek(Rs2.Fields("TLE").Value)
                            ' A failed seek leaves the recordset at BOF or EOF, and the box is
                            ' then cleared without a message.
                            If Rs29.EOF Or Rs29.BOF Then
                                Text8101.Text = ""
                            Else
                                ' A missing ADDE clears the box and warns the user. ADDF is used
                                ' only when ADDE is present.
                                If IsDBNull(Rs29.Fields("ADDE").Value) Then
                                    Text8101.Text = ""
                                    MsgBox("該客戶名錄地址3沒有值")
                                Else
                                    If IsDBNull(Rs29.Fields("ADDF").Value) Then
                                        Text8101.Text = Rs29.Fields("ADDE").Value
                                    Else
                                        ' ADDE and ADDF are joined with no separator between them.
                                        Text8101.Text = Rs29.Fields("ADDE").Value & Rs29.Fields("ADDF").Value
                                    End If
                                End If
                            End If
                        Else
                            Text8101.Text = ""
                        End If
                        ' The recordset and connection are closed only when RsOp29 is "Y".
                        ' Resetting it to "N" stops a later close from running on objects already
                        ' closed.
                        If RsOp29 = "Y" Then
                            Rs29.Close()
                            Conn29.Close()
                            RsOp29 = "N"
                        End If
                    End If
                End If
            End If
            '二聯式空白格式
            If OTEXPN = "2" Then
                ' Layout "2" covers boxes 33–52, each with an 80 limit, and does not touch any
                ' Text1 box.
                If ((T1 >= 33) And (T1 <= 52)) Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            ' Here the threshold is 73, not 78. For example, CCHI=75 and CENG=6
                            ' give 81, so CCHI becomes 39-6=33 and the box keeps Left(text, 38).
                            If ExpOdrToHistory.CCHI > 73 Then
                                ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            End If
                            ' Truncation keeps sum-1 characters, the same way as in layout "1".
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Navigation is clamped to 33..52, so Enter or Down on box 52 keeps focus there.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text852.Focus()
                        T1 = 52
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    ' Up on box 33 stays on box 33 and never steps back into layout "1"'s range.
                    If T1 > 33 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text833.Focus()
                        T1 = 33
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 52 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text852.Focus()
                        T1 = 52
                    End If
                End If
            End If
            '三聯式空白格式
            If OTEXPN = "3" Then
                ' Layout "3" copies layout "2" for boxes 53–72, with the same 80, 73 and 39
                ' constants.
                If ((T1 >= 53) And (T1 <= 72)) Then
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                        ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                        ExpOdrToHistory.ChrChk()
                        If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            If ExpOdrToHistory.CCHI > 73 Then
                                ExpOdrToHistory.CCHI = 39 - ExpOdrToHistory.CENG
                            End If
                            Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                            Me.Controls("Text8" & T1).Refresh()
                            Me.Controls("Text8" & T1).Focus()
                        End If
                    End If
                End If
                ' Enter and Down stop at box 72, and Up stops at box 53.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text872.Focus()
                        T1 = 72
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 53 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text853.Focus()
                        T1 = 53
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 72 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text872.Focus()
                        T1 = 72
                    End If
                End If
            End If
            ' The PRTFORM list and OTEXPN "4" must both match before boxes 73–100 react at all.
            If ExpTableStru.PRTFORM = "INPRNT" Or
                       ExpTableStru.PRTFORM = "INMAIL" Or
                       ExpTableStru.PRTFORM = "PIFBND" Or
                       ExpTableStru.PRTFORM = "NTURMK" Or
                       ExpTableStru.PRTFORM = "RTMEXICO" Or
                       ExpTableStru.PRTFORM = "NCMPI" Or
                       ExpTableStru.PRTFORM = "MEXICOPI" Then
                ' This check does not exclude layouts "1"–"3". It simply needs OTEXPN to be "4".
                If OTEXPN = "4" Then
                    ' Only the odd boxes from 77 to 99 are length-checked, with a 55 limit. Other
                    ' boxes in 73–100 only navigate.
                    If T1 = 77 Or T1 = 79 Or T1 = 81 Or T1 = 83 Or T1 = 85 Or T1 = 87 Or T1 = 89 Or T1 = 91 Or T1 = 93 Or T1 = 95 Or T1 = 97 Or T1 = 99 Then
                        If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                            ExpOdrToHistory.CHRTYPE = Trim(Me.Controls("Text8" & T1).Text)
                            ExpOdrToHistory.ChrChk()
                            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 55 Then
                                MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                                If ExpOdrToHistory.CCHI > 52 Then
                                    ' Above 52, CCHI becomes 52/2-CENG. For example, CCHI=54 and
                                    ' CENG=2 give 56, so CCHI becomes 24 and the box keeps
                                    ' Left(text, 25).
                                    ExpOdrToHistory.CCHI = 52 / 2 - ExpOdrToHistory.CENG
                                End If
                                Me.Controls("Text8" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG - 1))
                                Me.Controls("Text8" & T1).Refresh()
                                Me.Controls("Text8" & T1).Focus()
                            End If
                        End If
                    End If
                    ' Navigation runs over 73..100. Enter or Down on box 100 keeps focus on
                    ' Text8100.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 100 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text8100.Focus()
                            T1 = 100
                        End If
                    End If

                    If e.KeyCode = Keys.Up Then
                        ' Up stops at box 73. Boxes 73–76 are reachable but never length-checked.
                        If T1 > 73 Then
                            Me.Controls("Text8" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text873.Focus()
                            T1 = 73
                        End If
                    End If

                    If e.KeyCode = Keys.Down Then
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
            ' Under ADVFA, boxes 0–19 only navigate, with Enter and Down clamped at 19 and Up
            ' clamped at 0.
            If T1 <= 19 Then
                If e.KeyCode = Keys.Enter Then
                    ' The clamp at 19 means Enter on the last box refocuses it instead of moving
                    ' into box 20.
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text819.Focus()
                        T1 = 19
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 19 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text819.Focus()
                        T1 = 19
                    End If
                End If
            End If
            ' Under ADVFA, the second range starts above 100, so box 100 is skipped. Navigation
            ' covers 101–109.
            If T1 > 100 And T1 <= 109 Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 109 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text8109.Focus()
                        T1 = 109
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    ' Up on box 101 stays put, and Down or Enter on box 109 stays put. Neither
                    ' jumps into the 0–19 range.
                    If T1 > 101 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text8101.Focus()
                        T1 = 101
                    End If
                End If

                If e.KeyCode = Keys.Down Then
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
