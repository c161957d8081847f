' Moves keyboard focus through a grid of text boxes named Text8 plus a number, using the shared
' index T1 to record which box is current. Each click handler stores its box's number in T1. The
' single KeyDown handler reads T1, ExpTableStru.PRTFORM and the page value OTEXPN, then builds the
' next box's name, focuses it and updates T1 to match. Each handled form and page pair owns a
' fixed range of box numbers, and Enter, Up and Down step one box at a time, clamping or wrapping
' at the range ends. On page 1 of the SO forms, F5 can also fill Text86 from a customer record
' found through Rs2 and Rs29.
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clicking a box records its number in T1, so the next Enter, Up or Down in the KeyDown
    ''' handler steps from the clicked box rather than from the last box reached by keys; every
    ''' click handler here follows this pattern, with the number taken from its control name.
    ''' </summary>
    Private Sub Text882_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text882.Click
        T1 = 82
    End Sub
    Private Sub Text883_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text883.Click
        T1 = 83
    End Sub
    Private Sub Text884_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text884.Click
        T1 = 84
    End Sub
    Private Sub Text885_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text885.Click
        T1 = 85
    End Sub
    Private Sub Text886_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text886.Click
        T1 = 86
    End Sub
    Private Sub Text887_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text887.Click
        T1 = 87
    End Sub
    Private Sub Text888_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text888.Click
        T1 = 88
    End Sub
    Private Sub Text889_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text889.Click
        T1 = 89
    End Sub
    Private Sub Text890_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text890.Click
        T1 = 90
    End Sub
    Private Sub Text891_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text891.Click
        T1 = 91
    End Sub
    Private Sub Text892_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text892.Click
        T1 = 92
    End Sub
    Private Sub Text893_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text893.Click
        T1 = 93
    End Sub
    Private Sub Text894_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text894.Click
        T1 = 94
    End Sub
    Private Sub Text895_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text895.Click
        T1 = 95
    End Sub
    Private Sub Text896_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text896.Click
        T1 = 96
    End Sub
    Private Sub Text897_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text897.Click
        T1 = 97
    End Sub
    Private Sub Text898_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text898.Click
        T1 = 98
    End Sub
    Private Sub Text899_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text899.Click
        T1 = 99
    End Sub
    ''' <summary>
    ''' From 100 on, the names carry three digits and still match the "Text8" &amp; T1 names built
    ''' in the KeyDown handler, so clicking Text8100 gives T1 = 100, and a Down press on ORIGEN page
    ''' 4 then focuses Text8101.
    ''' </summary>
    Private Sub Text8100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8100.Click
        T1 = 100
    End Sub
    Private Sub Text8101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8101.Click
        T1 = 101
    End Sub
    Private Sub Text8102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8102.Click
        T1 = 102
    End Sub
    Private Sub Text8103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8103.Click
        T1 = 103
    End Sub
    Private Sub Text8104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8104.Click
        T1 = 104
    End Sub
    ''' <summary>
    ''' Text8105 to Text8110 lie past the last page-4 index, 104. After a click on one of them, T1
    ''' is at least 105, so on ORIGEN page 4 Enter and Down fall to their else branches and focus
    ''' Text8104, while Up steps to Text8104 and sets T1 to 104.
    ''' </summary>
    Private Sub Text8105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8105.Click
        T1 = 105
    End Sub
    Private Sub Text8106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8106.Click
        T1 = 106
    End Sub
    Private Sub Text8107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8107.Click
        T1 = 107
    End Sub
    Private Sub Text8108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8108.Click
        T1 = 108
    End Sub
    Private Sub Text8109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8109.Click
        T1 = 109
    End Sub
    Private Sub Text8110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text8110.Click
        T1 = 110
    End Sub
    ''' <summary>
    ''' The current position comes from T1, not from sender, so every move is relative to the last
    ''' index stored by a click or an earlier key; if focus reaches a box by a route that leaves T1
    ''' unchanged, the next key steps from the older index.
    ''' </summary>
    Private Sub Text80_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text80.KeyDown, Text81.KeyDown, Text82.KeyDown, Text83.KeyDown, Text84.KeyDown, Text85.KeyDown, Text86.KeyDown, Text87.KeyDown, Text88.KeyDown, Text89.KeyDown, Text810.KeyDown, Text811.KeyDown, Text812.KeyDown, Text813.KeyDown, Text814.KeyDown, Text815.KeyDown, Text816.KeyDown, Text817.KeyDown, Text818.KeyDown, Text819.KeyDown, Text820.KeyDown, Text821.KeyDown, Text822.KeyDown, Text823.KeyDown, Text824.KeyDown, Text825.KeyDown, Text826.KeyDown, Text827.KeyDown, Text828.KeyDown, Text829.KeyDown, Text830.KeyDown, Text831.KeyDown, Text832.KeyDown, Text833.KeyDown, Text834.KeyDown, Text835.KeyDown, Text836.KeyDown, Text837.KeyDown, Text838.KeyDown, Text839.KeyDown, Text840.KeyDown, Text841.KeyDown, Text842.KeyDown, Text843.KeyDown, Text844.KeyDown, Text845.KeyDown, Text846.KeyDown, Text847.KeyDown, Text848.KeyDown, Text849.KeyDown, Text850.KeyDown, Text851.KeyDown, Text852.KeyDown, Text853.KeyDown, Text854.KeyDown, Text855.KeyDown, Text856.KeyDown, Text857.KeyDown, Text858.KeyDown, Text859.KeyDown, Text860.KeyDown, Text861.KeyDown, Text862.KeyDown, Text863.KeyDown, Text864.KeyDown, Text865.KeyDown, Text866.KeyDown, Text867.KeyDown, Text868.KeyDown, Text869.KeyDown, Text870.KeyDown, Text871.KeyDown, Text872.KeyDown, Text873.KeyDown, Text874.KeyDown, Text875.KeyDown, Text876.KeyDown, Text877.KeyDown, Text878.KeyDown, Text879.KeyDown, Text880.KeyDown, Text881.KeyDown, Text882.KeyDown, Text883.KeyDown, Text884.KeyDown, Text885.KeyDown, Text886.KeyDown, Text887.KeyDown, Text888.KeyDown, Text889.KeyDown, Text890.KeyDown, Text891.KeyDown, Text892.KeyDown, Text893.KeyDown, Text894.KeyDown, Text895.KeyDown, Text896.KeyDown, Text897.KeyDown, Text898.KeyDown, Text899.KeyDown, Text8100.KeyDown, Text8101.KeyDown, Text8102.KeyDown, Text8103.KeyDown, Text8104.KeyDown, Text8105.KeyDown, Text8106.KeyDown, Text8107.KeyDown, Text8108.KeyDown, Text8109.KeyDown, Text8110.KeyDown
        T1 = T1
        ' PRTFORM holds one value, so at most one of the three form blocks acts per key. These
        ' five forms share pages 2 and 3, so on JALRINEX and XLSCBC the keys never reach boxes 33
        ' to 36: page 1 stops at 32 and page 2 starts at 37.
        If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Or ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
            ' OTEXPN is compared as a string; for these forms any value other than "1" to "4"
            ' leaves both focus and T1 unchanged. Within a page the Enter, Up and Down tests are
            ' separate If statements, but a key has one KeyCode, so only one of them runs.
            If OTEXPN = "1" Then
                ' JALRINEX and XLSCBC page 1 covers fields 0 to 32. The ORIGEN, ORIGEB and ORIGEC forms
                ' use 0 to 36 for page 1.
                If ExpTableStru.PRTFORM = "JALRINEX" Or ExpTableStru.PRTFORM = "XLSCBC" Then
                    ' On this page Enter and Down act alike: below 32 they move one box forward,
                    ' and at 32 or above they refocus Text832 and pin T1 to 32.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 32 Then
                            ' The name is built from T1 + 1 before T1 itself is incremented, so
                            ' for T1 = 5 this focuses Text86 and then sets T1 to 6; swapping the
                            ' two lines would skip a box.
                            Me.Controls("Text8" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text832.Focus()
                            T1 = 32
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        ' Up stops at box 0: from T1 = 0 it refocuses Text80 instead of building a
                        ' name from -1.
                        If T1 > 0 Then
                            Me.Controls("Text8" & (T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text80.Focus()
                            T1 = 0
                        End If
                    End If

                    If e.KeyCode = Keys.Down Then
                        If T1 < 32 Then
                            Me.Controls("Text8" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text832.Focus()
                            T1 = 32
                        End If
                    End If
                Else
                    ' ORIGEN, ORIGEB and ORIGEC take this branch. The moves match the ones above
                    ' with 36 in place of 32, so Enter at T1 = 36 keeps focus on Text836.
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 36 Then
                            Me.Controls("Text8" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text836.Focus()
                            T1 = 36
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        If T1 > 0 Then
                            Me.Controls("Text8" & (T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text80.Focus()
                            T1 = 0
                        End If
                    End If

                    If e.KeyCode = Keys.Down Then
                        If T1 < 36 Then
                            Me.Controls("Text8" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text836.Focus()
                            T1 = 36
                        End If
                    End If
                End If
            End If
            ' Page 2 runs from 37 to 56 for all five forms: Up clamps at 37, and Enter or Down
            ' clamp at 56.
            If OTEXPN = "2" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 56 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text856.Focus()
                        T1 = 56
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    ' Up stops at 37: at T1 = 38 it moves to Text837, and at 37 it stays there.
                    If T1 > 37 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text837.Focus()
                        T1 = 37
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 56 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text856.Focus()
                        T1 = 56
                    End If
                End If
            End If
            ' Page 3 covers 57 to 76, with the same clamp at both ends.
            If OTEXPN = "3" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 76 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text876.Focus()
                        T1 = 76
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 57 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text857.Focus()
                        T1 = 57
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 76 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text876.Focus()
                        T1 = 76
                    End If
                End If
            End If
            ' Page 4 covers fields 77 to 104 and exists only for the ORIGEN, ORIGEB and ORIGEC
            ' forms. On JALRINEX and XLSCBC, OTEXPN "4" moves nothing.
            If ExpTableStru.PRTFORM = "ORIGEN" Or ExpTableStru.PRTFORM = "ORIGEB" Or ExpTableStru.PRTFORM = "ORIGEC" Then
                ' Page 4 steps like the other pages, clamping at 77 for Up and at 104 for Enter
                ' and Down.
                If OTEXPN = "4" Then
                    If e.KeyCode = Keys.Enter Then
                        If T1 < 104 Then
                            Me.Controls("Text8" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text8104.Focus()
                            T1 = 104
                        End If
                    End If
                    If e.KeyCode = Keys.Up Then
                        If T1 > 77 Then
                            Me.Controls("Text8" & (T1 - 1)).Focus()
                            T1 = T1 - 1
                        Else
                            Text877.Focus()
                            T1 = 77
                        End If
                    End If

                    If e.KeyCode = Keys.Down Then
                        If T1 < 104 Then
                            Me.Controls("Text8" & (T1 + 1)).Focus()
                            T1 = T1 + 1
                        Else
                            Text8104.Focus()
                            T1 = 104
                        End If
                    End If
                End If
            End If
        End If
        ' SO and CMBSO use three pages: 0 to 22, 23 to 41 and 42 to 66. Unlike the forms above,
        ' Enter wraps to the first box of the page at the end, while Down still clamps.
        If ExpTableStru.PRTFORM = "SO" Or ExpTableStru.PRTFORM = "CMBSO" Then
            If OTEXPN = "1" Then
                If e.KeyCode = Keys.Enter Then
                    ' At T1 = 22 Enter goes back to Text80 and sets T1 to 0, so repeated Enter
                    ' presses cycle through the page; Down at 22 stays on Text822.
                    If T1 < 22 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 22 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text822.Focus()
                        T1 = 22
                    End If
                End If
                ' F5 is handled only on this page. It does not move focus, but it sets T1 to 6,
                ' Text86's index, so a following Enter or Down goes to Text87 whichever box had
                ' focus.
                If e.KeyCode = Keys.F5 Then
                    T1 = 6
                    ' For any CaseType other than "RT", F5 only changes T1.
                    If CaseType = "RT" Then
                        ' The TLE value of the current Rs2 record is the search key. A null or
                        ' blank value clears Text86 without calling OpenRs29.
                        If Not IsDBNull(Rs2.Fields("TLE").Value) AndAlso Trim(Rs2.Fields("TLE").Value) <> "" Then
                            Call OpenRs29()
                            ' Requery refreshes Rs29 before the search. The index is set to SNME
                            ' before Seek because Seek searches on the recordset's current index.
                            Rs29.Requery()
                            Rs29.Index = "SNME"
                            Rs29.Seek(Rs2.Fields("TLE").Value)
                            ' Either end-of-file flag is taken as no match, and Text86 is then
                            ' cleared without a message.
                            If Rs29.EOF Or Rs29.BOF Then
                                Text86.Text = ""
                            Else
                                ' A blank ADDE clears Text86 and shows a message saying that
                                ' address 3 in the customer list has no value; this happens even
                                ' if ADDF holds text.
                                If IsDBNull(Rs29.Fields("ADDE").Value) OrElse Trim(Rs29.Fields("ADDE").Value) = "" Then
                                    Text86.Text = ""
                                    MsgBox("該客戶名錄地址3沒有值")
                                Else
                                    ' ADDF is appended only when it is not blank. The two parts
                                    ' are joined with no separator, so any spacing must already be
                                    ' in the stored values.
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
                        ' The close runs whenever RsOp29 reads "Y", including after the blank-TLE
                        ' path that never called OpenRs29. Resetting the flag to "N" stops a later
                        ' F5 from closing Rs29 and Conn29 a second time.
                        If RsOp29 = "Y" Then
                            Rs29.Close()
                            Conn29.Close()
                            RsOp29 = "N"
                        End If
                    End If
                End If
            End If
            ' Page 2 here spans 23 to 41. Enter past 41 wraps to Text823, and Down clamps at
            ' Text841.
            If OTEXPN = "2" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 41 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text823.Focus()
                        T1 = 23
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 23 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text823.Focus()
                        T1 = 23
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 41 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text841.Focus()
                        T1 = 41
                    End If
                End If
            End If
            ' Page 3 spans 42 to 66, with the same wrap on Enter and clamp on Down; for example,
            ' Enter at 66 returns to Text842 with T1 = 42.
            If OTEXPN = "3" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 66 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text842.Focus()
                        T1 = 42
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 42 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text842.Focus()
                        T1 = 42
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 66 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text866.Focus()
                        T1 = 66
                    End If
                End If
            End If
        End If
        ' INSU and CMBINSU use two pages. Page 1 spans 0 to 21, with Enter wrapping to Text80 at
        ' the end and Down clamping at Text821.
        If ExpTableStru.PRTFORM = "INSU" Or ExpTableStru.PRTFORM = "CMBINSU" Then
            If OTEXPN = "1" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 21 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text80.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 21 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text821.Focus()
                        T1 = 21
                    End If
                End If
            End If
            ' For Enter and Up, page 2 starts and ends at 22, so those keys keep focus on Text822
            ' when T1 is 22; only Down leaves that box.
            If OTEXPN = "2" Then
                If e.KeyCode = Keys.Enter Then
                    If T1 < 22 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text822.Focus()
                        T1 = 22
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 22 Then
                        Me.Controls("Text8" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text822.Focus()
                        T1 = 22
                    End If
                End If

                ' Down at T1 = 22 jumps straight to Text841 and sets T1 to 41. From 41 the test T1
                ' < 22 fails again, so further Down presses stay on Text841, Enter goes back to
                ' Text822 and Up steps to Text840.
                If e.KeyCode = Keys.Down Then
                    If T1 < 22 Then
                        Me.Controls("Text8" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text841.Focus()
                        T1 = 41
                    End If
                End If
            End If
        End If
    End Sub
End Class
