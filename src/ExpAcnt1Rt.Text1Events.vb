' Keyboard and mouse handling for a row of entry boxes named Text10 through Text110, where the
' form-level index T1 records which box has focus. Click handlers set T1 directly, and one shared
' KeyDown handler moves focus by rebuilding a box name from T1 and then updates T1 to match.
' PRTFORM picks the layout: "CAC" uses all eleven boxes and saves through OdFaAcntSave, while any
' other value uses Text10 to Text18 and saves through PaySave. Page Down first checks that certain
' boxes hold numbers or nothing, and saves only if they do.
Imports System.Math
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" when the Page Down check finds non-numeric text and to "N" otherwise; every Page
    ''' Down path assigns it before reading it, so an earlier result never carries over.
    ''' </summary>
    Dim ChkNumeric1 As String
    Private Sub Text10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text10.Click
        ' A click on a box sets T1 to the index of the box that was clicked.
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
    ''' Text110 is index 10 because the key handler builds names as "Text1" followed by T1, so 10
    ''' yields Text110.
    ''' </summary>
    Private Sub Text110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text110.Click
        T1 = 10
    End Sub

    ''' <summary>
    ''' One handler serves every box, so it goes by T1 rather than sender to know the current box;
    ''' the click handlers and each move below must keep T1 in step with focus.
    ''' </summary>
    Private Sub Text10_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text10.KeyDown, Text11.KeyDown, Text12.KeyDown, Text13.KeyDown, Text14.KeyDown, Text15.KeyDown, Text16.KeyDown, Text17.KeyDown, Text18.KeyDown, Text19.KeyDown, Text110.KeyDown
        T1 = T1
        If PRTFORM = "CAC" Then
            If e.KeyCode = Keys.Return Then
                If T1 < 10 Then
                    ' The & operator binds after the +, so with T1 = 3 the name is "Text1" & 4,
                    ' giving Text14; focus moves first and T1 follows, so both point at the same
                    ' box.
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' Enter on the last box (T1 = 10) saves instead of moving, so pressing Enter
                    ' repeatedly walks the whole row and then saves.
                    OdFaAcntSave()
                End If
            End If


            If e.KeyCode = Keys.None Then
                If T1 < 10 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    ' Here the last box wraps round to the first, unlike Enter, which saves, and
                    ' Down, which stays put.
                    Text10.Focus()
                    T1 = 0
                End If
            End If


            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls("Text1" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    ' At the first box Up stays on Text10, just as Down on the last box stays on
                    ' Text110.
                    Text10.Focus()
                    T1 = 0
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If T1 < 10 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text110.Focus()
                    T1 = 10
                End If
            End If
            ' Keys.Next is Page Down. Text10, Text11, Text14, Text16, Text18 and Text110 are
            ' checked in that order, and the Else chain stops at the first failure; a blank box
            ' passes, so only non-blank text that IsNumeric rejects sets the flag.
            If e.KeyCode = Keys.Next Then
                ' Text10 may be blank; a blank Text10 is emptied and the other checks still run.
                If IsNumeric(Text10.Text) = False And Trim(Text10.Text) <> "" Then
                    ChkNumeric1 = "Y"
                Else
                    If Trim(Text10.Text) = "" Then
                        Text10.Text = ""
                    End If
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
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    ' On a failure nothing is saved, and the cursor returns to the first box with
                    ' T1 reset to 0.
                    Text10.Focus()
                    T1 = 0

                Else
                    OdFaAcntSave()
                End If
            End If
        Else
            ' Outside CAC the row ends at Text18 (index 8), so every bound here is 8; the arrow
            ' and Enter keys never move focus to Text19 or Text110.
            If e.KeyCode = Keys.Return Then
                If T1 < 8 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    PaySave()
                End If
            End If


            If e.KeyCode = Keys.None Then
                If T1 < 8 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text10.Focus()
                    T1 = 0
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
                If T1 < 8 Then
                    Me.Controls("Text1" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text18.Focus()
                    T1 = 8
                End If
            End If
            If e.KeyCode = Keys.Next Then

                ' In this layout only Text11 and Text15 must be numeric; a blank box passes, as
                ' above.
                If IsNumeric(Text11.Text) = False And Trim(Text11.Text) <> "" Then
                    ChkNumeric1 = "Y"
                Else
                    If IsNumeric(Text15.Text) = False And Trim(Text15.Text) <> "" Then
                        ChkNumeric1 = "Y"
                    Else
                        ChkNumeric1 = "N"
                    End If
                End If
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
