' Handles keys in the Text3 text box array on this form and recomputes an order's discount.
' Text3_KeyDown limits the length of boxes whose TabIndex is above 19 by reading character counts
' from ExpOdrToHistory.ChrChk. It also moves focus with Enter, Down and Up. CCR writes either a
' percentage or a fixed discount into the current Rs6 record, derives NETAMT, and shows the stored
' values again.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft.VisualBasic

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    Private Sub Text3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim Text3_Txt As System.Windows.Forms.TextBox
        Text3_Txt = sender
        ' Only boxes past TabIndex 19 are length-checked; Backspace and Delete skip the check so
        ' an over-long line can still be shortened.
        If Text3_Txt.TabIndex > 19 Then
            If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                ExpOdrToHistory.CHRTYPE = Trim$(Text3(Text3_Txt.TabIndex).Text)
                ' ChrChk reads CHRTYPE and fills CCHI and CENG, whose sum is compared with the
                ' 75-character limit.
                ExpOdrToHistory.ChrChk()
                If (ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG) > 75 Then
                    MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                    ' For example, CCHI=70 and CENG=10 give a sum of 80. CCHI becomes 27, so 36
                    ' characters are kept. With CCHI=40 and CENG=40, the first 79 characters are
                    ' kept.
                    If ExpOdrToHistory.CCHI > 65 Then
                        ExpOdrToHistory.CCHI = 37 - ExpOdrToHistory.CENG
                    End If
                    Text3(Text3_Txt.TabIndex).Text = Trim$(Strings.Left(ExpOdrToHistory.CHRTYPE, (ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG) - 1))
                    Text3(Text3_Txt.TabIndex).Refresh()
                    Text3(Text3_Txt.TabIndex).Focus()
                End If
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            If Text3_Txt.TabIndex < 49 Then
                ' Focus moves only when the box's Name matches "Text" plus its TabIndex; otherwise
                ' Enter does nothing.
                If Text3_Txt.Name = "Text" & Text3_Txt.TabIndex Then
                    If Text3_Txt.TabIndex > 19 Then
                        Text3(Text3_Txt.TabIndex + 1).Width = 700
                        Text3(Text3_Txt.TabIndex).Width = 350
                        ' For TabIndex 20 to 24, the label pair shifts with the row. At 20,
                        ' Label3(45) is hidden and Label3(44) is shown.
                        If Text3_Txt.TabIndex <= 24 Then
                            Label3(Text3_Txt.TabIndex + 25).Visible = False
                            Label3(Text3_Txt.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(Text3_Txt.TabIndex + 1).Focus()
                End If
            Else
                ' From TabIndex 49 or higher, Enter wraps to the first box.
                Text3(0).Focus()
            End If
        End If


        If e.KeyCode = Keys.Down Then
            If Text3_Txt.TabIndex < 49 Then
                If Text3_Txt.Name = "Text" & Text3_Txt.TabIndex Then
                    If Text3_Txt.TabIndex > 19 Then
                        Text3(Text3_Txt.TabIndex + 1).Width = 700
                        Text3(Text3_Txt.TabIndex).Width = 350
                        If Text3_Txt.TabIndex <= 24 Then
                            Label3(Text3_Txt.TabIndex + 25).Visible = False
                            Label3(Text3_Txt.TabIndex + 24).Visible = True
                        End If
                    End If

                    Text3(Text3_Txt.TabIndex + 1).Focus()
                End If
            Else
                ' Down stops at box 49 instead of wrapping.
                Text3(49).Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            If Text3_Txt.TabIndex > 0 Then
                If Text3_Txt.Name = "Text" & Text3_Txt.TabIndex Then
                    Text3(Text3_Txt.TabIndex - 1).Focus()
                End If
            Else
                ' Up from box 0 stays on box 0.
                Text3(0).Focus()
            End If
        End If

    End Sub

    Public Sub CCR()
        ' Text3(7) holds a percentage and Text3(8) a fixed amount. A positive percentage wins: 5
        ' on ODRAMT 1999 gives Int(99.95)=99 and NETAMT 1900.
        If IsNumeric(Text3(7).Text) Then
            If Text3(7).Text > 0 Then
                Rs6.Fields("DSCNT").Value = CDbl(Text3(7).Text)
                Rs6.Fields("DSCNTAMT").Value = Int((CDbl(Text3(7).Text) * Rs6.Fields("ODRAMT").Value) / 100)
                Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                Rs6.Update()
            Else
                Rs6.Fields("DSCNT").Value = 0
                If IsNumeric(Text3(8).Text) Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(8).Text)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                End If
            End If
        Else
            Rs6.Fields("DSCNT").Value = 0
            ' A non-numeric percentage is reset to 0, and the fixed amount is used instead, or 0
            ' if that is not numeric either.
            Text3(7).Text = 0
            If IsNumeric(Text3(8).Text) Then
                Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(8).Text)
                Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                Rs6.Update()
            Else
                Rs6.Fields("DSCNTAMT").Value = 0
                Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                Rs6.Update()
            End If
        End If
        ' Both boxes are refreshed from the record so they show the values that were stored.
        Text3(7).Text = Rs6.Fields("DSCNT").Value
        Text3(8).Text = Rs6.Fields("DSCNTAMT").Value

    End Sub
End Class
