' Handles key presses in the Text1 input boxes to move focus between fields and to validate and
' save the entry. PRTFORM picks the layout: when it equals "CAC" the fields run from index 0 to 10
' and saving goes through OdFaAcntSave, otherwise they run from 0 to 8 and saving goes through
' PaySave. ChkNumeric1 is shared state that records the result of the numeric check just before a
' PageDown save.
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Private Sub Text1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim m As Object
        Dim i As Integer
        ' Every key press resets each box's TabIndex to its array index, so m.TabIndex below can
        ' be used as the sender's position in Text1. This requires Text1 to hold at least 51
        ' elements.
        For i = 0 To 50
            Text1(i).TabIndex = i
        Next i

        m = sender
        If PRTFORM = "CAC" Then
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                ' Enter moves forward one field, and on the last field it saves instead. For
                ' example, Enter in field 3 focuses field 4, while Enter in field 10 calls
                ' OdFaAcntSave.
                If m.TabIndex < 10 Then
                    Text1(m.TabIndex + 1).Focus()
                Else
                    Call OdFaAcntSave()
                End If
            End If
            ' When the key code is None, focus advances and wraps from the last field back to
            ' field 0.
            If e.KeyCode = System.Windows.Forms.Keys.None Then
                If m.TabIndex < 10 Then
                    Text1(m.TabIndex + 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Up Then
                If m.TabIndex > 0 Then
                    Text1(m.TabIndex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            ' Up stops at field 0 and Down stops at field 10, so focus never leaves the range.
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                If m.TabIndex < 10 Then
                    Text1(m.TabIndex + 1).Focus()
                Else
                    Text1(10).Focus()
                End If
            End If
            ' PageDown checks fields 0, 1, 4, 6, 8 and 10 in that order, and the first non-blank,
            ' non-numeric value sets ChkNumeric1 to "Y". For example, "12a" fails the check, while
            ' " " passes because its trimmed text is empty.
            If e.KeyCode = System.Windows.Forms.Keys.[Next] Then
                ' Whitespace-only text in field 0 is cleared to an empty string.
                If Trim(Text1(0).Text) = "" Then Text1(0).Text = ""
                If Not IsNumeric(Text1(0).Text) And Trim(Text1(0).Text) <> "" Then
                    ChkNumeric1 = "Y"
                Else
                    If Not IsNumeric(Text1(1).Text) And Trim(Text1(1).Text) <> "" Then
                        ChkNumeric1 = "Y"
                    Else
                        If Not IsNumeric(Text1(4).Text) And Trim(Text1(4).Text) <> "" Then
                            ChkNumeric1 = "Y"
                        Else
                            If Not IsNumeric(Text1(6).Text) And Trim(Text1(6).Text) <> "" Then
                                ChkNumeric1 = "Y"
                            Else
                                If Not IsNumeric(Text1(8).Text) And Trim(Text1(8).Text) <> "" Then
                                    ChkNumeric1 = "Y"
                                Else
                                    If Not IsNumeric(Text1(10).Text) And Trim(Text1(10).Text) <> "" Then
                                        ChkNumeric1 = "Y"
                                    Else
                                        ChkNumeric1 = "N"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' On failure a warning is shown and focus returns to field 0 without saving.
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 ! ")
                    Text1(0).Focus()
                Else
                    Call OdFaAcntSave()
                End If
            End If
        Else
            ' In the other layout the same navigation rules apply, with field 8 as the last field
            ' and PaySave as the save routine.
            If e.KeyCode = System.Windows.Forms.Keys.Enter Then
                If m.TabIndex < 8 Then
                    Text1(m.TabIndex + 1).Focus()
                Else
                    Call PaySave()
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.None Then
                If m.TabIndex < 8 Then
                    Text1(m.TabIndex + 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Up Then
                If m.TabIndex > 0 Then
                    Text1(m.TabIndex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            If e.KeyCode = System.Windows.Forms.Keys.Down Then
                If m.TabIndex < 8 Then
                    Text1(m.TabIndex + 1).Focus()
                Else
                    Text1(8).Focus()
                End If
            End If
            ' Only fields 1 and 5 must be numeric or blank before PaySave runs.
            If e.KeyCode = System.Windows.Forms.Keys.[Next] Then
                If Not IsNumeric(Text1(1).Text) And Trim(Text1(1).Text) <> "" Then

                    ChkNumeric1 = "Y"
                Else
                    If Not IsNumeric(Text1(5).Text) And Trim(Text1(5).Text) <> "" Then
                        ChkNumeric1 = "Y"
                    Else
                        ChkNumeric1 = "N"
                    End If
                End If
                If ChkNumeric1 = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 ! ")
                    Text1(0).Focus()
                Else
                    Call PaySave()
                End If
            End If

        End If
    End Sub


End Class
