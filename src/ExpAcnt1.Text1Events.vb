' Handles keyboard movement and saving for a column of text boxes named Text10 through Text110,
' whose positions 0 to 10 are tracked in the shared index T1. The click handlers set T1 to the
' clicked box's position. The single KeyDown handler reads T1 to pick the next box to focus, then
' updates T1 to match. ExpTableStru.PRTFORM picks the mode: "CAC" uses all eleven boxes and saves
' through OdFaAcntSave, while any other value moves only across positions 0 to 8 and saves through
' PaySave. PageDown first checks that certain boxes hold numbers, and it saves only when none
' fails.
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the result of the last PageDown check: "Y" when a checked box holds non-blank,
    ''' non-numeric text, otherwise "N". Every PageDown path sets it before reading it, so no
    ''' earlier value carries over.
    ''' </summary>
    Dim ChkNumeric1 As String

    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        ' Clicking a box sets the index to that box's position.
        T1 = 0
    End Sub

    Private Sub Text11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text11.Click
        T1 = 1
    End Sub

    Private Sub Text12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text12.Click
        T1 = 2
    End Sub

    Private Sub Text13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text13.Click
        T1 = 3
    End Sub

    Private Sub Text14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text14.Click
        T1 = 4
    End Sub

    Private Sub Text15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text15.Click
        T1 = 5
    End Sub

    Private Sub Text16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text16.Click
        T1 = 6
    End Sub

    Private Sub Text17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text17.Click
        T1 = 7
    End Sub

    Private Sub Text18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text18.Click
        T1 = 8
    End Sub

    Private Sub Text19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text19.Click
        T1 = 9
    End Sub

    ''' <summary>
    ''' Position 10 is the box named Text110, because names are built as "Text1" followed by the
    ''' position.
    ''' </summary>
    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    ''' <summary>
    ''' One handler serves all eleven boxes. It finds the current box from T1, not from sender, so
    ''' T1 must already match the focused box. The click handlers and the steps below keep the two
    ''' in step. A key press has one KeyCode, so at most one of the key branches runs.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text110.KeyDown, Text19.KeyDown, Text18.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown
        T1 = T1
        If ExpTableStru.PRTFORM = "CAC" Then
            If e.KeyCode = Keys.Enter Then
                ' Enter moves down one box, and on the last box it saves instead. For example, T1
                ' = 9 focuses "Text1" & "10", which is Text110, and sets T1 to 10.
                If T1 < 10 Then
                    Me.Controls("Text1" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    OdFaAcntSave()
                End If
            End If
            ' A KeyCode of None also steps forward, but from the last box it wraps back to Text10
            ' instead of saving.
            If e.KeyCode = Keys.None Then
                If T1 < 10 Then
                    Me.Controls("Text1" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If

            If e.KeyCode = Keys.Up Then
                ' Up stops at the first box, so at position 0 the focus stays on Text10.
                If T1 > 0 Then
                    Me.Controls("Text1" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1

                Else
                    Text10.Focus()
                    T1 = 0
                End If

            End If

            If e.KeyCode = Keys.Down Then
                ' Down stops at the last box instead of wrapping, so at position 10 the focus
                ' stays on Text110.
                If T1 < 10 Then
                    Me.Controls("Text1" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text110.Focus()
                    T1 = 10
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' Text10 must be a number. A blank Text10 is cleared and the other boxes are still checked.
                If Trim(Text10.Text) = "" Then
                    Text10.Text = ""
                End If
                If IsNumeric(Text10.Text) = False And Trim(Text10.Text) <> "" Then
                    ChkNumeric1 = "Y"
                Else
                    ' The checks run in order and stop at the first failure. Each one is skipped
                    ' when its box is blank.
                    If IsNumeric(Text11.Text) = False And Trim(Text11.Text) <> "" Then
                        ChkNumeric1 = "Y"
                    Else
                        If IsNumeric(Text14.Text) = False And Trim(Text14.Text) <> "" Then
                            ChkNumeric1 = "Y"
                        Else
                            If IsNumeric(Text16.Text) = False And Trim(Text16.Text) <> "" Then
                                ChkNumeric1 = "Y"
                            Else
                                If IsNumeric(Text18.Text) = False And Trim(Text18.Text) <> "" Then
                                    ChkNumeric1 = "Y"
                                Else
                                    If IsNumeric(Text110.Text) = False And Trim(Text110.Text) <> "" Then
                                        ChkNumeric1 = "Y"
                                    Else
                                        ChkNumeric1 = "N"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' On any failure the user is warned that a number field holds text and is sent
                ' back to the first box, and nothing is saved. Only a clean pass reaches
                ' OdFaAcntSave.
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text10.Focus()
                    T1 = 0
                Else
                    OdFaAcntSave()
                End If
            End If
        Else
            ' Outside "CAC" mode the last position is 8 (Text18), so Enter on Text18 saves. Any T1
            ' of 8 or more also saves, which includes after a click on Text19 or Text110.
            If e.KeyCode = Keys.Enter Then
                If T1 < 8 Then
                    Me.Controls("Text1" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    PaySave()
                End If
            End If
            If e.KeyCode = Keys.None Then
                If T1 < 8 Then
                    Me.Controls("Text1" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text10.Focus()
                    T1 = 0
                End If
            End If

            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & CStr(T1 - 1)).Focus()
                    T1 = T1 - 1

                Else
                    Text10.Focus()
                    T1 = 0
                End If

            End If

            If e.KeyCode = Keys.Down Then
                ' Down stops at Text18, position 8, and does not move into Text19 or Text110.
                If T1 < 8 Then
                    Me.Controls("Text1" & CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text18.Focus()
                    T1 = 8
                End If
            End If
            If e.KeyCode = Keys.PageDown Then
                ' In this mode only Text11 and then Text15 are checked, and each is skipped when
                ' blank.
                If IsNumeric(Text11.Text) = False And Trim(Text11.Text) <> "" Then
                    ChkNumeric1 = "Y"
                Else
                    If IsNumeric(Text15.Text) = False And Trim(Text15.Text) <> "" Then
                        ChkNumeric1 = "Y"
                    Else
                        ChkNumeric1 = "N"
                    End If
                End If

                ' The outcome matches the "CAC" path, except that a clean pass calls PaySave.
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text10.Focus()
                    T1 = 0
                Else
                    PaySave()
                End If
            End If
        End If
    End Sub

End Class
