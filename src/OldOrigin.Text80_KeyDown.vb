' Moves keyboard focus through a numbered series of text boxes named Text8 plus an index, so that
' Enter, Up and Down step through the fields of the page chosen by OTEXPN for the layout in
' ExpTableStru.PRTFORM. The shared field T1 holds the current box's index. The KeyDown handler
' reads T1, builds the neighbouring control's name from it, focuses that control and then updates
' T1. Each layout and page has its own first and last index, and at those ends the handler either
' clamps or wraps. On the first SO and CMBSO page, F5 also fills Text86 from a record lookup.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Records index 110 when this box is clicked. With T1 at 110 on ORIGEN page 4, Enter and Down
    ''' fail the T1 &lt; 104 test and land on Text8104, while Up moves to Text8109.
    ''' </summary>
    Private Sub Text8110_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text8110.Click
        T1 = 110
    End Sub

    ''' <summary>
    ''' One handler serves every Text8 box and never reads sender, so the jump is chosen only from
    ''' T1; if T1 does not match the focused box, the move starts from the wrong place. The name is
    ''' built as "Text8" &amp; (T1 + 1) because + binds tighter than &amp;, so T1 = 5 gives
    ''' "Text86".
    ''' </summary>
    Private Sub Text80_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text8106.KeyDown, Text8105.KeyDown, _
        Text821.KeyDown, Text820.KeyDown, Text819.KeyDown, Text818.KeyDown, Text817.KeyDown, Text816.KeyDown, _
        Text815.KeyDown, Text814.KeyDown, Text813.KeyDown, Text812.KeyDown, Text811.KeyDown, Text810.KeyDown, _
        Text89.KeyDown, Text88.KeyDown, Text87.KeyDown, Text86.KeyDown, Text85.KeyDown, Text84.KeyDown, _
        Text83.KeyDown, Text82.KeyDown, Text81.KeyDown, Text80.KeyDown, Text8110.KeyDown, Text8109.KeyDown, _
        Text8108.KeyDown, Text8107.KeyDown, Text8104.KeyDown, Text8103.KeyDown, Text8102.KeyDown, Text8100.KeyDown, _
        Text899.KeyDown, Text897.KeyDown, Text896.KeyDown, Text8101.KeyDown, Text898.KeyDown, Text895.KeyDown, _
        Text894.KeyDown, Text893.KeyDown, Text892.KeyDown, Text891.KeyDown, Text890.KeyDown, Text889.KeyDown, _
        Text887.KeyDown, Text886.KeyDown, Text884.KeyDown, Text885.KeyDown, Text883.KeyDown, Text888.KeyDown, _
        Text882.KeyDown, Text881.KeyDown, Text880.KeyDown, Text879.KeyDown, Text878.KeyDown, Text877.KeyDown, _
        Text876.KeyDown, Text875.KeyDown, Text874.KeyDown, Text873.KeyDown, Text872.KeyDown, Text871.KeyDown, _
        Text870.KeyDown, Text869.KeyDown, Text868.KeyDown, Text867.KeyDown, Text866.KeyDown, Text865.KeyDown, _
        Text864.KeyDown, Text863.KeyDown, Text862.KeyDown, Text861.KeyDown, Text859.KeyDown, Text860.KeyDown, _
        Text858.KeyDown, Text857.KeyDown, Text856.KeyDown, Text855.KeyDown, Text854.KeyDown, Text853.KeyDown, _
        Text852.KeyDown, Text851.KeyDown, Text850.KeyDown, Text849.KeyDown, Text848.KeyDown, Text847.KeyDown, _
        Text846.KeyDown, Text845.KeyDown, Text844.KeyDown, Text843.KeyDown, Text842.KeyDown, Text841.KeyDown, _
        Text840.KeyDown, Text839.KeyDown, Text838.KeyDown, Text837.KeyDown, Text833.KeyDown, Text836.KeyDown, _
        Text835.KeyDown, Text834.KeyDown, Text832.KeyDown, Text831.KeyDown, Text830.KeyDown, Text829.KeyDown, _
        Text828.KeyDown, Text827.KeyDown, Text826.KeyDown, Text825.KeyDown, Text824.KeyDown, Text823.KeyDown, _
        Text822.KeyDown

        T1 = T1
        ' Pages for JALRINEX, XLSCBC and the ORIGEN family clamp at both ends: pressing past the
        ' last field keeps focus on it rather than wrapping. If PRTFORM matches none of the
        ' layouts tested in this handler, the key press does nothing here.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
            If OTEXPN = "1" Then
                ' On page 1, JALRINEX and XLSCBC use fields 0 to 32, and the ORIGEN family uses fields
                ' 0 to 36.
                If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
                    ' Enter and Down behave the same here. For example, with T1 = 31, Enter
                    ' focuses Text832 and sets T1 to 32; a further Enter refocuses Text832 and
                    ' leaves T1 at 32.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 32 Then
                            ' Focus moves before T1 is incremented, so the name uses the old index
                            ' plus one.
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text832.Focus()
                            T1 = 32
                        End If
                    End If

                    ' Up stops at the first field: with T1 = 0, focus stays on Text80.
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
                        If T1 < 32 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text832.Focus()
                            T1 = 32
                        End If
                    End If
                Else

                    ' Same stepping as above, but the ORIGEN family's first page runs to index 36.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 36 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text836.Focus()
                            T1 = 36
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
                        If T1 < 36 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text836.Focus()
                            T1 = 36
                        End If
                    End If
                End If
            End If
            ' Page 2 covers indexes 37 to 56 for all five layouts. Only Up checks the lower bound,
            ' so Enter or Down with T1 below 37 (for example 10) still steps to the next box,
            ' Text811.
            If OTEXPN = "2" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 56 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text856.Focus()
                        T1 = 56
                    End If
                End If
                ' With T1 at 37 or below, Up keeps focus on Text837 and sets T1 to 37.
                If e.KeyCode = Keys.Up Then
                    If T1 > 37 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text837.Focus()
                        T1 = 37
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 56 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text856.Focus()
                        T1 = 56
                    End If
                End If
            End If

            ' Page 3 covers indexes 57 to 76 and clamps at both ends, like page 2.
            If OTEXPN = "3" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 76 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text876.Focus()
                        T1 = 76
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 57 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text857.Focus()
                        T1 = 57
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 76 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text876.Focus()
                        T1 = 76
                    End If
                End If
            End If

            ' Only the ORIGEN family has a fourth page, indexes 77 to 104. For JALRINEX and
            ' XLSCBC, a page value of "4" matches nothing in this block.
            If ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
                If OTEXPN = "4" Then
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 104 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text8104.Focus()
                            T1 = 104
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        If T1 > 77 Then
                            Me.Controls("Text8" & T1 - 1).Focus()
                            T1 = T1 - 1
                        Else
                            Text877.Focus()
                            T1 = 77
                        End If
                    End If
                    If e.KeyCode = Keys.Down Then
                        If T1 < 104 Then
                            Me.Controls("Text8" & T1 + 1).Focus()
                            T1 = T1 + 1
                        Else
                            Text8104.Focus()
                            T1 = 104
                        End If
                    End If
                End If
            End If
        End If

        ' SO and CMBSO pages work differently from the layouts above. Enter wraps from a page's
        ' last field back to its first, while Down clamps at the last field and Up clamps at the
        ' first.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            If OTEXPN = "1" Then
                ' The first page covers indexes 0 to 22. With T1 = 22, Enter goes to Text80 and
                ' resets T1 to 0, while Down stays on Text822.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 22 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text80.Focus()
                        T1 = 0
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
                    If T1 < 22 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text822.Focus()
                        T1 = 22
                    End If
                End If
                ' F5 sets T1 to 6, the index of Text86, whatever box had focus, but it does not
                ' move focus. The lookup that fills Text86 runs only when CaseType is "RT".
                If e.KeyCode = Keys.F5 Then
                    T1 = 6
                    If ProSinMdl01.CaseType = "RT" Then
                        ' The TLE value of the current Rs2 row is the lookup key. A null or blank
                        ' TLE clears Text86 without opening Rs29.
                        If Not IsDBNull(Rs2.Fields("TLE").Value) AndAlso Trim(Rs2.Fields("TLE").Value) <> "" Then
                            ' OpenRs29 runs first because the Requery, Index and Seek calls that
                            ' follow all act on Rs29.
                            OpenRs29()
                            Rs29.Requery()
                            ' Seek on the SNME index looks for the TLE value. Landing on EOF or
                            ' BOF means no match, and Text86 is cleared.
                            Rs29.Index = "SNME"
                            Rs29.Seek(Rs2.Fields("TLE").Value)
                            If Rs29.EOF Or Rs29.BOF Then
                                Text86.Text = ""
                            Else
                                ' ADDE is required: when it is null or blank, the box is cleared
                                ' and a message box says the customer directory's address 3 has no
                                ' value. ADDF is optional and, when present, is appended directly
                                ' with no separator.
                                If IsDBNull(Rs29.Fields("ADDE").Value) OrElse Trim(Rs29.Fields("ADDE").Value) = "" Then
                                    Text86.Text = ""
                                    MsgBox("該客戶名錄地址3沒有值")
                                Else
                                    If IsDBNull(Rs29.Fields("ADDF").Value) OrElse Trim(Rs29.Fields("ADDF").Value) = "" Then
                                        Text86.Text = Rs29.Fields("ADDE").Value
                                    Else
                                        Text86.Text = Rs29.Fields("ADDE").Value & Rs29.Fields("ADDF").Value
                                    End If
                                End If
                            End If
                        Else
                            Text86.Text = ""
                        End If
                        ' Rs29 and Conn29 are closed, and the flag reset, only when RsOp29 reads
                        ' "Y". This check runs even when the TLE test skipped the lookup.
                        If RsOp29 = "Y" Then
                            Rs29.Close()
                            Conn29.Close()
                            RsOp29 = "N"
                        End If
                    End If
                End If
            End If
            ' The second page covers indexes 23 to 41. Enter at 41 wraps to Text823, while Down at
            ' 41 stays on Text841.
            If OTEXPN = "2" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 41 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text823.Focus()
                        T1 = 23
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 23 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text823.Focus()
                        T1 = 23
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 41 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text841.Focus()
                        T1 = 41
                    End If
                End If
            End If
            ' The third page covers indexes 42 to 66. Enter at 66 wraps to Text842, and Down at 66
            ' stays on Text866.
            If OTEXPN = "3" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 66 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text842.Focus()
                        T1 = 42
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 42 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text842.Focus()
                        T1 = 42
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 66 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text866.Focus()
                        T1 = 66
                    End If
                End If
            End If
        End If

        ' INSU and CMBINSU follow the SO wrapping pattern. The first page covers indexes 0 to 21,
        ' and Enter at 21 wraps to Text80.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            If OTEXPN = "1" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 21 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text80.Focus()
                        T1 = 0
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
                    If T1 < 21 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text821.Focus()
                        T1 = 21
                    End If
                End If
            End If
            ' This page moves focus without changing T1, so each key press works from the same T1
            ' until something else sets it. With T1 = 22, Enter and Up both focus Text822, while
            ' Down focuses Text841.
            If OTEXPN = "2" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 22 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                    Else
                        Text822.Focus()
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 22 Then
                        Me.Controls("Text8" & T1 - 1).Focus()
                    Else
                        Text822.Focus()
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 22 Then
                        Me.Controls("Text8" & T1 + 1).Focus()
                    Else
                        Text841.Focus()
                    End If
                End If
            End If
        End If
    End Sub
End Class
