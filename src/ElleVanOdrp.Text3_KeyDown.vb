' Handles key presses in the Text3 text boxes, using each box's TabIndex as its index into the
' Text3 array. Remark lines (TabIndex 20 and up) are limited to a width of 75 as counted by ChrChk
' through the shared CCHI and CENG values. In boxes 7 and 8, Enter, Down or Up turns the discount
' entry into DSCNT, DSCNTAMT and NETAMT on the Rs6 record and saves it. Enter, Down and Up then
' move focus between boxes, and Enter or Down also resizes remark boxes and swaps labels.
Imports ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports System.Windows.Forms.TextBox
Imports PELNEREX.ClsLeadExcelTbl
Imports PELNEREX.ClsLeadPDFReport
Imports PELNEREX.ClsLeadClass
Imports PELNEREX.ClsODBC
Imports PELNEREX.ClsEXPCOM
Imports PELNEREX.ClsBarCodePrint
Imports PELNEREX.ClsBARCdPDT
Imports PELNEREX.ClsPRTFileP620
Imports PELNEREX.ExpAppLogWriter
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Private Sub Text3_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)

        Dim MyText As System.Windows.Forms.TextBox

        MyText = sender
        ' Back and Delete skip the width check, so removing characters never triggers the message
        ' or a cut.
        If MyText.TabIndex >= 20 Then
            If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                CHRTYPE = Trim(Text3(MyText.TabIndex).Text)
                ChrChk()
                ' ChrChk sets CCHI and CENG from CHRTYPE, and their sum is measured against the
                ' limit of 75.
                If CCHI + CENG > 75 Then
                    MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                    ' With CCHI above 65, setting CCHI to 37 - CENG makes the cut length CCHI +
                    ' CENG - 1 equal 36, so the first 36 characters are kept whatever CENG is.
                    If CCHI > 65 Then
                        CCHI = 37 - CENG
                    Else
                        Do While CCHI + CENG > 75
                            CHRTYPE = Strings.Left(CHRTYPE, Len(CHRTYPE) - 1)
                            ChrChk()
                        Loop
                        ' This makes CCHI + CENG - 1 equal Len(CHRTYPE), so the assignment below
                        ' keeps the whole shortened string.
                        CCHI = Len(CHRTYPE) - CENG + 1
                    End If
                    ' Otherwise the line is cut back, a character at a time, until its width is 75 or less.
                    Text3(MyText.TabIndex).Text = Trim(Strings.Left(CHRTYPE, CCHI + CENG - 1))
                    Text3(MyText.TabIndex).Refresh()
                    Text3(MyText.TabIndex).Focus()
                End If
            End If
        End If

        ' Text3(7) holds a discount percentage and Text3(8) a fixed discount amount.
        If (MyText.TabIndex = 7 Or MyText.TabIndex = 8) And (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up) Then

            If IsNumeric(Text3(7).Text) = True Then
                ' A positive percentage takes precedence over any amount in Text3(8). For example,
                ' 15 on an ODRAMT of 1234 gives Int(185.1) = 185 for DSCNTAMT and 1049 for NETAMT.
                If CDbl(Text3(7).Text) > 0 Then
                    Rs6.Fields("DSCNT").Value = CDbl(Text3(7).Text)
                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Text3(7).Text) * Rs6.Fields("ODRAMT").Value / 100)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNT").Value = 0
                    If IsNumeric(Text3(8).Text) = True Then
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
                ' A non-numeric percentage is reset to 0 in both the record and the box, and the
                ' fixed amount is used instead. A non-numeric amount counts as 0, so NETAMT equals
                ' ODRAMT.
                Rs6.Fields("DSCNT").Value = 0
                Text3(7).Text = 0
                If IsNumeric(Text3(8).Text) = True Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(8).Text)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                End If
            End If

            ' Write the stored values back so the boxes show the computed amount. This runs on
            ' Enter, Down or Up, so each of those keys saves the record.
            Text3(7).Text = Rs6.Fields("DSCNT").Value
            Text3(8).Text = Rs6.Fields("DSCNTAMT").Value

        End If

        If e.KeyCode = Keys.Enter Then
            If MyText.TabIndex < 49 Then
                ' Focus moves only when the box's Name matches its TabIndex, for example "Text21"
                ' at TabIndex 21. Otherwise the key does nothing here.
                If MyText.Name = "Text" & MyText.TabIndex Then
                    If MyText.TabIndex >= 20 Then
                        ' The next remark box is widened and the current one narrowed. For
                        ' TabIndex 20, Label3(45) is hidden and Label3(44) is shown.
                        Text3(MyText.TabIndex + 1).Width = 700
                        Text3(MyText.TabIndex).Width = 350
                        If MyText.TabIndex <= 24 Then
                            Label3(MyText.TabIndex + 25).Visible = False
                            Label3(MyText.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(MyText.TabIndex + 1).Focus()
                End If
            Else
                ' Enter on box 49 or later wraps around to the first box.
                Text3(0).Focus()
            End If
        End If

        If e.KeyCode = Keys.Down Then
            If MyText.TabIndex < 49 Then
                If MyText.Name = "Text" & MyText.TabIndex Then
                    If MyText.TabIndex >= 20 Then
                        Text3(MyText.TabIndex + 1).Width = 700
                        Text3(MyText.TabIndex).Width = 350
                        If MyText.TabIndex <= 24 Then
                            Label3(MyText.TabIndex + 25).Visible = False
                            Label3(MyText.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(MyText.TabIndex + 1).Focus()
                End If
            Else
                ' Down from box 49 or later stays on the last box instead of wrapping.
                Text3(49).Focus()
            End If
        End If

        If e.KeyCode = Keys.Up Then
            ' Up moves to the previous box, and box 0 keeps the focus.
            If MyText.TabIndex > 0 Then
                If MyText.Name = "Text" & MyText.TabIndex Then
                    Text3(MyText.TabIndex - 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If

    End Sub
End Class
