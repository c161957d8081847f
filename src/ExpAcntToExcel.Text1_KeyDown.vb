' Handles key presses in the Text1 text box array to move focus between fields and to start a
' save. Each call first sets the TabIndex of boxes 0 through 50 to their array positions, so the
' sender's TabIndex gives its place in the array. When PRTFORM is "CAC", navigation covers boxes
' 0–10 and saves go through OdFaAcntSave; otherwise it covers boxes 0–8 and saves go through
' PaySave. Enter on the last box saves directly, while Page Down saves only after a numeric check
' whose result is held in ChkNumeric1.
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Private Sub Text1_KeyDown(sender As Object, e As KeyEventArgs)
        Dim ctl As Object

        ' Makes TabIndex equal the array index, so TabIndex + 1 and TabIndex - 1 below address
        ' neighbouring boxes; Text1 must have at least 51 elements or this loop fails.
        For I = 0 To 50
            Text1(I).TabIndex = I
        Next
        ' Held as Object, so TabIndex and Focus are resolved late-bound at run time.
        ctl = sender

        If PRTFORM = "CAC" Then
            If e.KeyCode = Keys.Enter Then
                ' For example, Enter in box 3 focuses box 4, while Enter in box 10 saves instead
                ' of moving.
                If ctl.TabIndex < 10 Then
                    Text1(ctl.TabIndex + 1).Focus()
                Else
                    OdFaAcntSave()
                End If
            End If

            ' Moves forward, but wraps from box 10 back to box 0 rather than saving.
            If e.KeyCode = Keys.None Then
                If ctl.TabIndex < 10 Then
                    Text1(ctl.TabIndex + 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If

            ' Up on box 0 keeps focus on box 0.
            If e.KeyCode = Keys.Up Then
                If ctl.TabIndex > 0 Then
                    Text1(ctl.TabIndex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If

            ' Down on box 10 keeps focus on box 10.
            If e.KeyCode = Keys.Down Then
                If ctl.TabIndex < 10 Then
                    Text1(ctl.TabIndex + 1).Focus()
                Else
                    Text1(10).Focus()
                End If

            End If

            ' Page Down checks boxes 0, 1, 4, 6, 8 and 10 in turn; the first one that is non-blank
            ' and non-numeric sets ChkNumeric1 to "Y". Blank boxes pass the check.
            If e.KeyCode = Keys.Next Then
                ' Clears a whitespace-only box 0 so that it is treated as blank.
                If Trim(Text1(0).Text) = "" Then Text1(0).Text = ""
                If Not IsNumeric(Text1(0).Text) And Trim(Text1(0).Text) <> "" Then
                    ChkNumeric1 = "Y"
                ElseIf Not IsNumeric(Text1(1).Text) And Not Trim(Text1(1).Text) = "" Then
                    ChkNumeric1 = "Y"
                ElseIf Not IsNumeric(Text1(4).Text) And Not Trim(Text1(4).Text) = "" Then
                    ChkNumeric1 = "Y"
                ElseIf Not IsNumeric(Text1(6).Text) And Not Trim(Text1(6).Text) = "" Then
                    ChkNumeric1 = "Y"
                ElseIf Not IsNumeric(Text1(8).Text) And Not Trim(Text1(8).Text) = "" Then
                    ChkNumeric1 = "Y"
                ElseIf Not IsNumeric(Text1(10).Text) And Not Trim(Text1(10).Text) = "" Then
                    ChkNumeric1 = "Y"
                Else
                    ChkNumeric1 = "N"
                End If
                ' If the check fails, shows a warning and returns focus to box 0 without saving.
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 ! ")
                    Text1(0).Focus()
                Else
                    OdFaAcntSave()
                End If
            End If
        Else
            ' Same navigation rules as above, but the last box is 8.
            If e.KeyCode = Keys.Enter Then
                If ctl.TabIndex < 8 Then
                    Text1(ctl.TabIndex + 1).Focus()
                Else
                    PaySave()
                End If
            End If

            If e.KeyCode = Keys.None Then
                If ctl.TabIndex < 8 Then
                    Text1(ctl.TabIndex + 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If


            If e.KeyCode = Keys.Up Then
                If ctl.TabIndex > 0 Then
                    Text1(ctl.TabIndex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If

            If e.KeyCode = Keys.Down Then
                If ctl.TabIndex < 8 Then
                    Text1(ctl.TabIndex + 1).Focus()
                Else
                    Text1(8).Focus()
                End If
            End If

            ' In this mode, Page Down checks only boxes 1 and 5.
            If e.KeyCode = Keys.Next Then
                If Not IsNumeric(Text1(1).Text) And Not Trim(Text1(1).Text) = "" Then
                    ChkNumeric1 = "Y"
                ElseIf Not IsNumeric(Text1(5).Text) And Not Trim(Text1(5).Text) = "" Then
                    ChkNumeric1 = "Y"
                Else
                    ChkNumeric1 = "N"
                End If
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 ! ")
                    Text1(0).Focus()
                Else
                    PaySave()
                End If
            End If
        End If

    End Sub

End Class
