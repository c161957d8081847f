' Handles keystrokes in the form's Text1 text boxes. Arrow keys and Return move focus through the
' boxes, and Return on the last box or Page Down (Keys.Next) saves. PRTFORM chooses between two
' layouts. When it is "CAC", boxes 0 to 10 are used and saving calls OdFaAcntSave. Otherwise boxes
' 0 to 8 are used and saving calls PaySave. Page Down first checks the number fields and saves
' only if none of them holds text.
Imports PELNEREX.ExpModule1
Imports PELNEREX.ExpModule2

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Public Sub List2ClickDbclick()
    End Sub
    Private Sub Text1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        Dim mofields As String
        Dim mo As Integer, intTabIndex As Object
        ' Sets each box's TabIndex to its array index, so TabIndex plus or minus one picks the
        ' next or previous box. Text1 must have at least 19 elements.
        For mo = 0 To 18
            Text1(mo).TabIndex = mo
        Next
        ' The sender is held as Object, so the Tabindex calls below are resolved by late binding
        ' at run time.
        intTabIndex = sender
        mofields = ""
        If PRTFORM = "CAC" Then
            If e.KeyCode = Keys.Return Then
                ' Example: Return in box 3 focuses Text1(4), while Return in box 10 saves instead
                ' of moving.
                If intTabIndex.Tabindex < 10 Then
                    Text1(intTabIndex.Tabindex + 1).Focus()
                Else
                    Call OdFaAcntSave()
                End If
            End If
            ' A key event with no key code moves forward like Return, but it wraps to box 0
            ' instead of saving.
            If e.KeyCode = Keys.None Then
                If intTabIndex.Tabindex < 10 Then
                    Text1(intTabIndex.Tabindex + 1).Focus()
                Else
                    Text1(0).Focus()

                End If
            End If
            If e.KeyCode = Keys.Up Then
                If intTabIndex.Tabindex > 0 Then
                    Text1(intTabIndex.Tabindex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            ' Down on the last box keeps focus there, and Up on box 0 stays on box 0.
            If e.KeyCode = Keys.Down Then
                If intTabIndex.Tabindex < 10 Then
                    Text1(intTabIndex.Tabindex + 1).Focus()
                Else
                    Text1(10).Focus()
                End If
            End If
            If e.KeyCode = Keys.Next Then
                ' Text1(0) must be numeric or blank. A blank box is cleared and mofields stays
                ' empty, which is not "Y", so the save goes ahead without checking the other
                ' boxes.
                If Not (IsNumeric(Text1(0).Text)) Then
                    If Trim(Text1(0).Text) = "" Then
                        Text1(0).Text = ""
                    Else
                        mofields = "Y"
                    End If
                Else
                    ' Once Text1(0) is numeric, boxes 1, 4, 6, 8 and 10 are checked in that order.
                    ' The first one holding non-numeric, non-blank text sets "Y". Blank boxes
                    ' pass.
                    If Not (IsNumeric(Text1(1).Text)) And Trim(Text1(1).Text) <> "" Then
                        mofields = "Y"
                    Else
                        If Not (IsNumeric(Text1(4).Text)) And Trim(Text1(4).Text) <> "" Then
                            mofields = "Y"
                        Else
                            If Not (IsNumeric(Text1(6).Text)) And Trim(Text1(6).Text) <> "" Then
                                mofields = "Y"
                            Else
                                If Not (IsNumeric(Text1(8).Text)) And Trim(Text1(8).Text) <> "" Then
                                    mofields = "Y"
                                Else
                                    If Not (IsNumeric(Text1(10).Text)) And Trim(Text1(10).Text) <> "" Then
                                        mofields = "Y"
                                    Else
                                        mofields = "N"
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If


                ' On failure the message warns that a number field holds text, focus returns to
                ' box 0, and nothing is saved.
                If mofields = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text1(0).Focus()
                Else
                    Call OdFaAcntSave()
                End If
            End If
            If e.KeyCode = Keys.F1 Then
            End If

        Else
            ' In this layout box 8 is the last box, so Return there calls PaySave.
            If e.KeyCode = Keys.Return Then
                If intTabIndex.Tabindex < 8 Then
                    Text1(intTabIndex.Tabindex + 1).Focus()
                Else
                    Call PaySave()
                End If
            End If
            If e.KeyCode = Keys.None Then
                If intTabIndex.Tabindex < 8 Then
                    Text1(intTabIndex.Tabindex + 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.Up Then
                If intTabIndex.Tabindex > 0 Then
                    Text1(intTabIndex.Tabindex - 1).Focus()
                Else
                    Text1(0).Focus()
                End If
            End If
            If e.KeyCode = Keys.Down Then
                If intTabIndex.Tabindex < 8 Then
                    Text1(intTabIndex.Tabindex + 1).Focus()
                Else
                    Text1(8).Focus()
                End If
            End If
            If e.KeyCode = Keys.Next Then
                ' In this layout only boxes 1 and 5 are checked for numbers before PaySave.
                If Not (IsNumeric(Text1(1).Text)) And Trim(Text1(1).Text) <> "" Then
                    mofields = "Y"
                Else
                    If Not (IsNumeric(Text1(5).Text)) And Trim(Text1(5).Text) <> "" Then
                        mofields = "Y"
                    Else
                        mofields = "N"
                    End If
                End If
                If mofields = "Y" Then
                    MsgBox("請注意: 該輸入數字的欄位您輸成文字 ! 重來囉 !")
                    Text1(0).Focus()
                Else
                    Call PaySave()
                End If
            End If
            If e.KeyCode = Keys.F1 Then
            End If
        End If



    End Sub


End Class
