' Runs a data-entry form built from numbered single-line text boxes, each named "Text1" followed
' by an index, plus 20 shipping-mark boxes that Cmd20 lays out. Each click handler stores the
' clicked box's index in T1. One KeyDown handler reads T1 back and rebuilds the active box's name
' as "Text1" & T1. That handler branches first on ExpTableStru.PRTFORM and then on OTEXPN, which
' picks the range of indexes that the keys move through and the byte cap each line gets. Each
' length check writes the trimmed text to CHRTYPE, calls ChrChk, then reads CCHI and CENG, so
' ChrChk must run between those steps.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds "Y" or "N". Any non-blank amount field that is not numeric sets it to "N". The key
    ''' handler resets it to "Y" on every key, so an "N" from an earlier key does not carry over.
    ''' </summary>
    Dim ChkNumeric1 As Object
    ''' <summary>
    ''' Shows the 20 shipping-mark boxes Text80 to Text819 in two columns of 10 under the two
    ''' labels. All positions are scaled by ScrRate for height and ScrRate2 for width.
    ''' </summary>
    Private Sub Cmd20_Click(sender As System.Object, e As System.EventArgs) Handles Cmd20.Click

        ' CmdAray2 is hidden first, so only the labels and mark boxes are left showing in this
        ' area.
        CmdAray2.Visible = False
        Label10.Visible = True
        ' Both labels sit at the same Top of ScrRate * 50, so their captions line up above the two
        ' columns.
        Label10.Top = ScrRate * 50
        Label10.Left = ScrRate2 * 50
        Label10.Height = ScrRate * 280
        ' A width of 1000 makes Label10 end at 50 + 1000 = 1050, which is exactly the Left of the
        ' left column's boxes.
        Label10.Width = ScrRate2 * 1000
        Label10.Text = "正嘜共10行"
        Label11.Visible = True
        Label11.Top = ScrRate * 50
        ' Label11 at 4850 plus its width of 1000 ends at 5850, the Left of the right column,
        ' giving the same layout as on the left.
        Label11.Left = ScrRate2 * 4850
        Label11.Height = ScrRate * 280
        Label11.Width = ScrRate2 * 1000
        Label11.Text = "側嘜共10行"
        ' "Text8" & t gives Text80 to Text89 for the main marks and Text810 to Text819 for the
        ' side marks. The loop relies on all 20 controls existing under those names.
        For t As Integer = 0 To 19
            Me.Controls("Text8" & t).Visible = True
            ' The height of 280 equals the row spacing used below, so the boxes in a column stack
            ' edge to edge with no gap.
            Me.Controls("Text8" & t).Height = ScrRate * 280
            ' A width of 2700 makes the left column span 1050 to 3750, which leaves it clear of
            ' Label11 at 4850.
            Me.Controls("Text8" & t).Width = ScrRate2 * 2700
            ' The rows are 280 units apart with a 10-unit top margin. For example, t = 13 goes in
            ' the right column at row 3: Top = ScrRate * 850 and Left = ScrRate2 * 5850.
            If t < 10 Then
                ' For t = 0 the formula gives Top = ScrRate * 10. Row 9 gives ScrRate * 2530, the
                ' lowest row in each column.
                Me.Controls("Text8" & t).Top = ScrRate * t * 280 + ScrRate * 10
                Me.Controls("Text8" & t).Left = ScrRate2 * 1050
            Else
                ' Subtracting 10 restarts the row count, so Text810 lines up with Text80, Text811
                ' with Text81, and so on.
                Me.Controls("Text8" & t).Top = ScrRate * (t - 10) * 280 + ScrRate * 10
                Me.Controls("Text8" & t).Left = ScrRate2 * 5850
            End If

        Next

    End Sub

    ''' <summary>
    ''' Each click handler records the clicked line's number in T1. Without this, the key handler
    ''' would check and move from the wrong line after a mouse click.
    ''' </summary>
    Private Sub Text10_Click(sender As System.Object, e As System.EventArgs) Handles Text10.Click
        T1 = 0
    End Sub

    ''' <summary>
    ''' Each handler below follows the same pattern: the digits after "Text1" in the control's name
    ''' are the value stored, so "Text1" &amp; T1 in the key handler resolves back to the same
    ''' control.
    ''' </summary>
    Private Sub Text11_Click(sender As System.Object, e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(sender As System.Object, e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(sender As System.Object, e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(sender As System.Object, e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(sender As System.Object, e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(sender As System.Object, e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(sender As System.Object, e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(sender As System.Object, e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(sender As System.Object, e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' The name splits as "Text1" plus 10, not "Text11" plus 0. The key handler forms "Text1" &amp;
    ''' 10 = "Text110", which is this control and not Text11.
    ''' </summary>
    Private Sub Text110_Click(sender As System.Object, e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    Private Sub Text111_Click(sender As System.Object, e As System.EventArgs) Handles Text111.Click
        T1 = 11
    End Sub

    Private Sub Text112_Click(sender As System.Object, e As System.EventArgs) Handles Text112.Click
        T1 = 12
    End Sub

    Private Sub Text113_Click(sender As System.Object, e As System.EventArgs) Handles Text113.Click
        T1 = 13
    End Sub

    Private Sub Text114_Click(sender As System.Object, e As System.EventArgs) Handles Text114.Click
        T1 = 14
    End Sub

    Private Sub Text115_Click(sender As System.Object, e As System.EventArgs) Handles Text115.Click
        T1 = 15
    End Sub

    Private Sub Text116_Click(sender As System.Object, e As System.EventArgs) Handles Text116.Click
        T1 = 16
    End Sub

    Private Sub Text117_Click(sender As System.Object, e As System.EventArgs) Handles Text117.Click
        T1 = 17
    End Sub

    Private Sub Text118_Click(sender As System.Object, e As System.EventArgs) Handles Text118.Click
        T1 = 18
    End Sub

    Private Sub Text119_Click(sender As System.Object, e As System.EventArgs) Handles Text119.Click
        T1 = 19
    End Sub

    Private Sub Text120_Click(sender As System.Object, e As System.EventArgs) Handles Text120.Click
        T1 = 20
    End Sub

    Private Sub Text121_Click(sender As System.Object, e As System.EventArgs) Handles Text121.Click
        T1 = 21
    End Sub

    Private Sub Text122_Click(sender As System.Object, e As System.EventArgs) Handles Text122.Click
        T1 = 22
    End Sub

    Private Sub Text123_Click(sender As System.Object, e As System.EventArgs) Handles Text123.Click
        T1 = 23
    End Sub

    Private Sub Text124_Click(sender As System.Object, e As System.EventArgs) Handles Text124.Click
        T1 = 24
    End Sub

    Private Sub Text125_Click(sender As System.Object, e As System.EventArgs) Handles Text125.Click
        T1 = 25
    End Sub

    Private Sub Text126_Click(sender As System.Object, e As System.EventArgs) Handles Text126.Click
        T1 = 26
    End Sub

    Private Sub Text127_Click(sender As System.Object, e As System.EventArgs) Handles Text127.Click
        T1 = 27
    End Sub

    Private Sub Text128_Click(sender As System.Object, e As System.EventArgs) Handles Text128.Click
        T1 = 28
    End Sub

    Private Sub Text129_Click(sender As System.Object, e As System.EventArgs) Handles Text129.Click
        T1 = 29
    End Sub

    Private Sub Text130_Click(sender As System.Object, e As System.EventArgs) Handles Text130.Click
        T1 = 30
    End Sub

    Private Sub Text131_Click(sender As System.Object, e As System.EventArgs) Handles Text131.Click
        T1 = 31
    End Sub

    Private Sub Text132_Click(sender As System.Object, e As System.EventArgs) Handles Text132.Click
        T1 = 32
    End Sub

    Private Sub Text133_Click(sender As System.Object, e As System.EventArgs) Handles Text133.Click
        T1 = 33
    End Sub

    Private Sub Text134_Click(sender As System.Object, e As System.EventArgs) Handles Text134.Click
        T1 = 34
    End Sub

    Private Sub Text135_Click(sender As System.Object, e As System.EventArgs) Handles Text135.Click
        T1 = 35
    End Sub

    Private Sub Text136_Click(sender As System.Object, e As System.EventArgs) Handles Text136.Click
        T1 = 36
    End Sub

    Private Sub Text137_Click(sender As System.Object, e As System.EventArgs) Handles Text137.Click
        T1 = 37
    End Sub

    Private Sub Text138_Click(sender As System.Object, e As System.EventArgs) Handles Text138.Click
        T1 = 38
    End Sub

    Private Sub Text139_Click(sender As System.Object, e As System.EventArgs) Handles Text139.Click
        T1 = 39
    End Sub

    Private Sub Text140_Click(sender As System.Object, e As System.EventArgs) Handles Text140.Click
        T1 = 40
    End Sub

    Private Sub Text141_Click(sender As System.Object, e As System.EventArgs) Handles Text141.Click
        T1 = 41
    End Sub

    Private Sub Text142_Click(sender As System.Object, e As System.EventArgs) Handles Text142.Click
        T1 = 42
    End Sub

    Private Sub Text143_Click(sender As System.Object, e As System.EventArgs) Handles Text143.Click
        T1 = 43
    End Sub

    Private Sub Text144_Click(sender As System.Object, e As System.EventArgs) Handles Text144.Click
        T1 = 44
    End Sub

    Private Sub Text145_Click(sender As System.Object, e As System.EventArgs) Handles Text145.Click
        T1 = 45
    End Sub

    Private Sub Text146_Click(sender As System.Object, e As System.EventArgs) Handles Text146.Click
        T1 = 46
    End Sub

    Private Sub Text147_Click(sender As System.Object, e As System.EventArgs) Handles Text147.Click
        T1 = 47
    End Sub

    Private Sub Text148_Click(sender As System.Object, e As System.EventArgs) Handles Text148.Click
        T1 = 48
    End Sub

    Private Sub Text149_Click(sender As System.Object, e As System.EventArgs) Handles Text149.Click
        T1 = 49
    End Sub

    Private Sub Text150_Click(sender As System.Object, e As System.EventArgs) Handles Text150.Click
        T1 = 50
    End Sub

    Private Sub Text151_Click(sender As System.Object, e As System.EventArgs) Handles Text151.Click
        T1 = 51
    End Sub

    Private Sub Text152_Click(sender As System.Object, e As System.EventArgs) Handles Text152.Click
        T1 = 52
    End Sub

    Private Sub Text153_Click(sender As System.Object, e As System.EventArgs) Handles Text153.Click
        T1 = 53
    End Sub

    Private Sub Text154_Click(sender As System.Object, e As System.EventArgs) Handles Text154.Click
        T1 = 54
    End Sub

    Private Sub Text155_Click(sender As System.Object, e As System.EventArgs) Handles Text155.Click
        T1 = 55
    End Sub

    Private Sub Text156_Click(sender As System.Object, e As System.EventArgs) Handles Text156.Click
        T1 = 56
    End Sub

    Private Sub Text157_Click(sender As System.Object, e As System.EventArgs) Handles Text157.Click
        T1 = 57
    End Sub

    Private Sub Text158_Click(sender As System.Object, e As System.EventArgs) Handles Text158.Click
        T1 = 58
    End Sub

    Private Sub Text159_Click(sender As System.Object, e As System.EventArgs) Handles Text159.Click
        T1 = 59
    End Sub

    Private Sub Text160_Click(sender As System.Object, e As System.EventArgs) Handles Text160.Click
        T1 = 60
    End Sub

    Private Sub Text161_Click(sender As System.Object, e As System.EventArgs) Handles Text161.Click
        T1 = 61
    End Sub

    Private Sub Text162_Click(sender As System.Object, e As System.EventArgs) Handles Text162.Click
        T1 = 62
    End Sub

    Private Sub Text163_Click(sender As System.Object, e As System.EventArgs) Handles Text163.Click
        T1 = 63
    End Sub

    Private Sub Text164_Click(sender As System.Object, e As System.EventArgs) Handles Text164.Click
        T1 = 64
    End Sub

    Private Sub Text165_Click(sender As System.Object, e As System.EventArgs) Handles Text165.Click
        T1 = 65
    End Sub

    Private Sub Text166_Click(sender As System.Object, e As System.EventArgs) Handles Text166.Click
        T1 = 66
    End Sub

    Private Sub Text167_Click(sender As System.Object, e As System.EventArgs) Handles Text167.Click
        T1 = 67
    End Sub

    Private Sub Text168_Click(sender As System.Object, e As System.EventArgs) Handles Text168.Click
        T1 = 68
    End Sub

    Private Sub Text169_Click(sender As System.Object, e As System.EventArgs) Handles Text169.Click
        T1 = 69
    End Sub

    Private Sub Text170_Click(sender As System.Object, e As System.EventArgs) Handles Text170.Click
        T1 = 70
    End Sub

    Private Sub Text171_Click(sender As System.Object, e As System.EventArgs) Handles Text171.Click
        T1 = 71
    End Sub

    Private Sub Text172_Click(sender As System.Object, e As System.EventArgs) Handles Text172.Click
        T1 = 72
    End Sub

    Private Sub Text173_Click(sender As System.Object, e As System.EventArgs) Handles Text173.Click
        T1 = 73
    End Sub

    Private Sub Text174_Click(sender As System.Object, e As System.EventArgs) Handles Text174.Click
        T1 = 74
    End Sub

    Private Sub Text175_Click(sender As System.Object, e As System.EventArgs) Handles Text175.Click
        T1 = 75
    End Sub

    Private Sub Text176_Click(sender As System.Object, e As System.EventArgs) Handles Text176.Click
        T1 = 76
    End Sub

    Private Sub Text177_Click(sender As System.Object, e As System.EventArgs) Handles Text177.Click
        T1 = 77
    End Sub

    Private Sub Text178_Click(sender As System.Object, e As System.EventArgs) Handles Text178.Click
        T1 = 78
    End Sub

    Private Sub Text179_Click(sender As System.Object, e As System.EventArgs) Handles Text179.Click
        T1 = 79
    End Sub

    Private Sub Text180_Click(sender As System.Object, e As System.EventArgs) Handles Text180.Click
        T1 = 80
    End Sub

    Private Sub Text181_Click(sender As System.Object, e As System.EventArgs) Handles Text181.Click
        T1 = 81
    End Sub

    Private Sub Text182_Click(sender As System.Object, e As System.EventArgs) Handles Text182.Click
        T1 = 82
    End Sub

    Private Sub Text183_Click(sender As System.Object, e As System.EventArgs) Handles Text183.Click
        T1 = 83
    End Sub

    Private Sub Text184_Click(sender As System.Object, e As System.EventArgs) Handles Text184.Click
        T1 = 84
    End Sub

    Private Sub Text185_Click(sender As System.Object, e As System.EventArgs) Handles Text185.Click
        T1 = 85
    End Sub

    Private Sub Text186_Click(sender As System.Object, e As System.EventArgs) Handles Text186.Click
        T1 = 86
    End Sub

    ''' <summary>
    ''' One handler serves every numbered line, Text10 to Text188. It finds the active box only
    ''' through T1, so T1 must match the focused control.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles _
        Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, _
        Text13.KeyDown, Text12.KeyDown, Text10.KeyDown, Text11.KeyDown, Text139.KeyDown, Text138.KeyDown, Text137.KeyDown, _
        Text136.KeyDown, Text135.KeyDown, Text134.KeyDown, Text133.KeyDown, Text132.KeyDown, Text131.KeyDown, Text130.KeyDown, _
        Text129.KeyDown, Text128.KeyDown, Text127.KeyDown, Text126.KeyDown, Text125.KeyDown, Text124.KeyDown, Text123.KeyDown, _
        Text122.KeyDown, Text121.KeyDown, Text120.KeyDown, Text119.KeyDown, Text118.KeyDown, Text117.KeyDown, Text116.KeyDown, _
        Text115.KeyDown, Text114.KeyDown, Text113.KeyDown, Text112.KeyDown, Text111.KeyDown, Text188.KeyDown, Text187.KeyDown, _
        Text186.KeyDown, Text185.KeyDown, Text184.KeyDown, Text183.KeyDown, Text182.KeyDown, Text181.KeyDown, Text180.KeyDown, _
        Text179.KeyDown, Text178.KeyDown, Text177.KeyDown, Text176.KeyDown, Text175.KeyDown, Text174.KeyDown, Text173.KeyDown, _
        Text172.KeyDown, Text171.KeyDown, Text170.KeyDown, Text169.KeyDown, Text168.KeyDown, Text167.KeyDown, Text166.KeyDown, _
        Text165.KeyDown, Text164.KeyDown, Text163.KeyDown, Text162.KeyDown, Text161.KeyDown, Text160.KeyDown, Text159.KeyDown, _
        Text158.KeyDown, Text157.KeyDown, Text156.KeyDown, Text155.KeyDown, Text154.KeyDown, Text153.KeyDown, Text152.KeyDown, _
        Text151.KeyDown, Text150.KeyDown, Text149.KeyDown, Text148.KeyDown, Text147.KeyDown, Text146.KeyDown, Text145.KeyDown, _
        Text144.KeyDown, Text143.KeyDown, Text142.KeyDown, Text141.KeyDown, Text140.KeyDown
        T1 = T1
        ' Under the QTEXCEL print form only Text10 to Text14 take part in navigation. No length or
        ' amount checks run, and ChkNumeric1 is left untouched.
        If ExpTableStru.PRTFORM = "QTEXCEL" Then


            If e.KeyCode = Keys.Enter Then
                If T1 < 4 Then
                    ' Focus is moved before T1 is incremented, so the name is built from the old
                    ' index plus one. For example, T1 = 2 focuses Text13 and then stores 3.
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    T1 = 0
                    PircdChg()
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
                If T1 < 4 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text14.Focus()
                    T1 = 4
                End If
            End If

            ' PageDown ends the entry from any line, the same way Enter does on the last line.
            If e.KeyCode = Keys.PageDown Then
                T1 = 0
                PircdChg()
            End If

        Else

            ' Reset before any check on this key, so the amount test below reflects only the
            ' current contents.
            ChkNumeric1 = "Y"

            'M1
            If OTEXPN = "1" Then

                If T1 >= 0 And T1 <= 4 Then

                    ' Back and Delete are let through without the check, so an over-long line can
                    ' always be shortened.
                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        ' This runs on KeyDown, so the text tested is the text before this
                        ' keystroke's character is inserted. Trim means leading and trailing
                        ' spaces are not counted.
                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ' ChrChk is called only after CHRTYPE holds this line's text. CCHI and
                        ' CENG are read on the next line, so they must reflect this call and not
                        ' an earlier line's.
                        ChrChk()

                        ' The cap is tested against CCHI + CENG as left by ChrChk for CHRTYPE.
                        If CCHI + CENG > 80 Then
                            MsgBox("你你輸入的字元有超過 80 個BYTE的, 中文字是 2 個BYTE !")
                            ' Example: with CENG = 4 and CCHI = 78, the sum 82 is over 80. CCHI
                            ' becomes 35, so the first 38 characters of the trimmed text are kept.
                            If CCHI > 73 Then CCHI = 39 - CENG
                            ' When CCHI is 73 or less it is left unchanged. The cut then keeps
                            ' CCHI + CENG - 1 characters, one fewer than the sum. For example,
                            ' CENG = 10 and CCHI = 72 give 82, which is over 80, and 81 characters
                            ' are kept. The outer Trim then drops any trailing space left at the
                            ' cut.
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            ' Focus is put back on the same box after the cut, so the user stays
                            ' on the line that was shortened.
                            Me.Controls("Text1" & T1).Focus()
                        End If


                    End If

                End If

                If T1 >= 5 And T1 <= 10 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ChrChk()

                        If CCHI + CENG > 55 Then
                            MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                            ' Example: with CENG = 3 and CCHI = 52, CCHI becomes 24, so the first
                            ' 26 characters are kept.
                            If CCHI > 49 Then CCHI = 27 - CENG
                            ' When CCHI is 49 or less, the kept length is again the sum minus one.
                            ' For example, CENG = 6 and CCHI = 50 give 56, and 55 characters are
                            ' kept.
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If


                    End If

                End If

                If T1 >= 17 And T1 <= 22 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ChrChk()

                        If CCHI + CENG > 55 Then
                            MsgBox("你你輸入的字元有超過 55 個BYTE的, 中文字是 2 個BYTE !")
                            If CCHI > 49 Then CCHI = 27 - CENG
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If


                    End If

                End If

                If e.KeyCode = Keys.Enter Then
                    If T1 < 28 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else

                        ' Each pass checks a pair, dt and dt + 12. For example, dt = 11 checks
                        ' Text111 and Text123, so the loop covers Text111 to Text116 and Text123
                        ' to Text128, twelve fields in all.
                        For dt As Integer = 11 To 16
                            ' IsNumeric is False for blank text, so blanks are let through
                            ' separately. An empty amount is accepted, but any other non-numeric
                            ' text fails.
                            If Not (IsNumeric(Me.Controls("Text1" & dt).Text)) Then
                                If Trim(Me.Controls("Text1" & dt).Text) = "" Then
                                Else
                                    ' ChkNumeric1 is only ever set to "N" inside the loop. Once it
                                    ' fails it stays failed for the remaining fields, and all
                                    ' failures share one message.
                                    ChkNumeric1 = "N"
                                End If
                            End If
                            ' The second field of each pair is tested with the same rule: blank
                            ' passes, any other non-numeric text fails.
                            If Not (IsNumeric(Me.Controls("Text1" & dt + 12).Text)) Then
                                If Trim(Me.Controls("Text1" & dt + 12).Text) = "" Then
                                Else
                                    ChkNumeric1 = "N"
                                End If
                            End If
                        Next

                        ' On failure, focus goes to the first amount line, Text111, and T1 is
                        ' set to match it.
                        If ChkNumeric1 = "N" Then
                            MsgBox("金額的地方要輸數字 !!!")
                            Text111.Focus()
                            T1 = 11
                        Else
                            ' PircdChg is reached only after every amount field has passed.
                            T1 = 0
                            PircdChg()
                        End If

                    End If
                End If

                ' Up walks back through the same lines and stops at Text10, keeping T1 at 0.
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
                    If T1 < 28 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text128.Focus()
                        T1 = 28
                    End If
                End If

                If e.KeyCode = Keys.PageDown Then
                    For ee As Integer = 11 To 16
                        If Not (IsNumeric(Me.Controls("Text1" & ee).Text)) Then
                            If Trim(Me.Controls("Text1" & ee).Text) = "" Then
                            Else
                                ChkNumeric1 = "N"
                            End If
                        End If
                        ' Text1 & (ee + 12) pairs Text111 with Text123, and so on, the same
                        ' pairing as the Enter loop above.
                        If Not (IsNumeric(Me.Controls("Text1" & ee + 12).Text)) Then
                            If Trim(Me.Controls("Text1" & ee + 12).Text) = "" Then
                            Else
                                ChkNumeric1 = "N"
                            End If
                        End If
                    Next

                    ' On failure the result is the same as for Enter: a message, then focus on
                    ' Text111 with T1 = 11.
                    If ChkNumeric1 = "N" Then
                        MsgBox("金額的地方要輸數字 !!!")
                        Text111.Focus()
                        T1 = 11
                    Else
                        ' On success PageDown only returns to the first line. It does not call
                        ' PircdChg, so the entry is not finished from here.
                        Text10.Focus()
                        T1 = 0
                    End If
                End If

            End If

            'M2
            If OTEXPN = "2" Then

                If T1 >= 29 And T1 <= 38 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ChrChk()

                        If CCHI + CENG > 30 Then
                            MsgBox("你你輸入的字元有超過 30 個BYTE的, 中文字是 2 個BYTE !")
                            ' Example: with CENG = 2 and CCHI = 30, CCHI becomes 12, so the first
                            ' 13 characters are kept.
                            If CCHI > 25 Then CCHI = 14 - CENG
                            ' When CCHI is 25 or less the kept length is the sum minus one. For
                            ' example, CENG = 10 and CCHI = 22 give 32, and 31 characters are
                            ' kept.
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If


                    End If

                End If

                If T1 > 38 And T1 <= 48 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ChrChk()

                        If CCHI + CENG > 20 Then
                            MsgBox("你你輸入的字元有超過 20 個BYTE的, 中文字是 2 個BYTE !")
                            ' Example: with CENG = 1 and CCHI = 20, CCHI becomes 8, so the first 8
                            ' characters are kept.
                            If CCHI > 16 Then CCHI = 9 - CENG
                            ' When CCHI is 16 or less the kept length is the sum minus one. For
                            ' example, CENG = 8 and CCHI = 14 give 22, and 21 characters are kept.
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                            Me.Controls("Text1" & T1).Refresh()
                            Me.Controls("Text1" & T1).Focus()
                        End If


                    End If

                End If


                If e.KeyCode = Keys.Enter Then
                    If T1 < 48 Then
                        ' If a click left T1 below 29, Enter still moves to T1 + 1. Focus can
                        ' therefore land on a line outside this range until the user walks back
                        ' into it.
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text129.Focus()
                        T1 = 29
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 29 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text129.Focus()
                        T1 = 29
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 48 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text148.Focus()
                        T1 = 48
                    End If
                End If

                If e.KeyCode = Keys.PageDown Then

                End If

            End If

            'M3
            If OTEXPN = "3" Then

                If T1 >= 49 And T1 < 69 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ChrChk()

                        If CCHI + CENG > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            ' Example: with CENG = 5 and CCHI = 72, CCHI becomes 32, so the first
                            ' 36 characters are kept.
                            If CCHI > 65 Then CCHI = 37 - CENG
                            ' When CCHI is 65 or less the kept length is the sum minus one. For
                            ' example, CENG = 10 and CCHI = 66 give 76, and 75 characters are
                            ' kept.
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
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
                        Text149.Focus()
                        T1 = 49
                    End If
                End If

                If e.KeyCode = Keys.Up Then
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

                If e.KeyCode = Keys.PageDown Then

                End If

            End If

            'M4
            If OTEXPN = "4" Then

                ' Under OTEXPN "4" the cap applies to every index from 69 up, with no upper bound.
                ' Navigation keeps T1 between 69 and 88, so the highest line reached this way is
                ' Text188.
                If T1 >= 69 Then

                    If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then

                        CHRTYPE = Trim(Me.Controls("Text1" & T1).Text)
                        ChrChk()

                        If CCHI + CENG > 75 Then
                            MsgBox("你的附註條件行有超過 75 個BYTE的, 中文字是 2 個BYTE !")
                            ' This uses the same 75-byte rule and thresholds as the OTEXPN "3"
                            ' block, so the same worked numbers hold here.
                            If CCHI > 65 Then CCHI = 37 - CENG
                            Me.Controls("Text1" & T1).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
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
                        Text169.Focus()
                        T1 = 69
                    End If
                End If

                If e.KeyCode = Keys.Up Then
                    If T1 > 69 Then
                        Me.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text169.Focus()
                        T1 = 69
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 88 Then
                        Me.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text188.Focus()
                        T1 = 88
                    End If
                End If

                If e.KeyCode = Keys.PageDown Then

                End If

            End If
        End If
    End Sub
End Class
