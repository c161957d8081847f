' Backs a panel of text boxes (Text3, indexes 0 to 49) that edits one row of the Rs6 recordset.
' While the user types, the key handler does three things: it limits the length of remark lines,
' recomputes the discount fields and saves them to Rs6 at once, and moves focus between boxes on
' Enter, Down and Up. BtnSave_Click finds the row again by the CODE index and key EE, replaces
' null fields, and copies every box from index 2 onward into its field. It then shows the new
' discount values in the grid's current row. CmdEnd_Click releases the recordset and connection
' and leaves the form.
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Private Sub Text3_KeyDown(sender As Object, e As KeyEventArgs)
        Dim Kindex As TextBox
        Kindex = sender
        Dim MyTrim As String
        ' Boxes above index 19 hold free-text remarks. The trimmed text is passed to ChrChk
        ' through CHRTYPE, and the check on the CCHI + CENG total decides whether it is cut.
        If Kindex.TabIndex > 19 Then
            MyTrim = Trim(Text3(Kindex.TabIndex).Text)
            CHRTYPE = MyTrim
            ChrChk()
            ' The warning says Chinese characters count as 2. The cut length is 75 - CCHI / 2 - 1,
            ' so with CCHI = 20 the text keeps its first 64 characters.
            If CCHI + CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                Text3(Kindex.TabIndex).Text = Mid(CHRTYPE, 1, 75 - CCHI / 2 - 1)
                Text3(Kindex.TabIndex).Refresh()
            End If
        End If
        ' Box 7 holds a discount percent and box 8 a discount amount. A positive percent wins and
        ' the amount is derived from it. Otherwise the typed amount is used, or 0. Every branch
        ' saves to Rs6 on each key press.
        If Kindex.TabIndex = 7 Or Kindex.TabIndex = 8 Then
            If IsNumeric(Text3(7).Text) Then
                If CDbl(Text3(7).Text) > 0 Then
                    Rs6.Fields("DSCNT").Value = CDbl(Text3(7).Text)
                    ' Int drops the fraction. With 5 percent of ODRAMT 1234 this gives Int(61.7) =
                    ' 61, so NETAMT becomes 1173.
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
                ' A non-numeric percent is reset to 0 in the record, and on screen unless it is
                ' still being typed.
                If Kindex.TabIndex <> 7 Or e.KeyCode = Keys.Enter Then Text3(7).Text = 0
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
            ' Writes the stored values back so both boxes show what was saved, except into the
            ' box still being typed in.
            If Kindex.TabIndex <> 7 Or e.KeyCode = Keys.Enter Then Text3(7).Text = Rs6.Fields("DSCNT").Value
            If Kindex.TabIndex <> 8 Or e.KeyCode = Keys.Enter Then Text3(8).Text = Rs6.Fields("DSCNTAMT").Value
        End If

        ' Enter moves forward only when the sender's name matches "Text" & TabIndex. This keeps
        ' focus stepping through the boxes in index order.
        If e.KeyCode = Keys.Enter Then
            If Kindex.TabIndex < 49 Then
                If Kindex.Name = "Text" & Kindex.TabIndex Then
                    ' On remark rows the next box is widened to 700 and the current one narrowed
                    ' to 350. For indexes 20 to 24 the label at TabIndex + 25 is hidden and the
                    ' one at TabIndex + 24 is shown.
                    If Kindex.TabIndex > 19 Then
                        Text3(Kindex.TabIndex + 1).Width = 700
                        Text3(Kindex.TabIndex).Width = 350
                        If Kindex.TabIndex <= 24 Then
                            Label3(Kindex.TabIndex + 25).Visible = False
                            Label3(Kindex.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(Kindex.TabIndex + 1).Focus()
                End If
            Else
                ' Enter on the last box (49) wraps back to box 0.
                Text3(0).Focus()
            End If
        End If
        If e.KeyCode = Keys.Down Then
            If Kindex.TabIndex < 49 Then
                If Kindex.Name = "Text" & Kindex.TabIndex Then
                    If Kindex.TabIndex > 19 Then
                        Text3(Kindex.TabIndex + 1).Width = 700
                        Text3(Kindex.TabIndex).Width = 350
                        If Kindex.TabIndex <= 24 Then
                            Label3(Kindex.TabIndex + 25).Visible = False
                            Label3(Kindex.TabIndex + 24).Visible = True
                        End If
                    End If
                    Text3(Kindex.TabIndex + 1).Focus()
                End If
            Else
                ' Down on the last box keeps focus on box 49 instead of wrapping.
                Text3(49).Focus()
            End If
        End If
        If e.KeyCode = Keys.Up Then
            If Kindex.TabIndex > 0 Then
                If Kindex.Name = "Text" & Kindex.TabIndex Then
                    Text3(Kindex.TabIndex - 1).Focus()
                End If
            Else
                ' Up on box 0 stays at box 0.
                Text3(0).Focus()
            End If
        End If
    End Sub

    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs)
        PanText3.Visible = False
        ' Requery reloads Rs6 before the seek. The seek uses the CODE index and needs EE to hold
        ' that row's key. If nothing matches, EOF skips every write, and only the grid width is
        ' reset.
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(EE, ADODB.SeekEnum.adSeekFirstEQ)
        If Not Rs6.EOF Then
            ' Each null field becomes an empty string if it is adVarWChar, or 0 otherwise. It is
            ' saved right away, one update per field, before the boxes are copied in.
            For i As Integer = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(i).Value) Then
                    If Rs6.Fields(i).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs6.Fields(i).Value = ""
                    Else
                        Rs6.Fields(i).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            ' Boxes 0 and 1 are not written back. Boxes 2 to 19 map to named order fields, and
            ' boxes 20 to 49 map to RMK01 to RMK30 in order.
            Rs6.Fields("ODRNBR").Value = Text3(2).Text
            Rs6.Fields("ODRDTE").Value = Text3(3).Text
            Rs6.Fields("DELDTE").Value = Text3(4).Text
            Rs6.Fields("ODRAMT").Value = Text3(5).Text
            Rs6.Fields("SCSTDLR").Value = Text3(6).Text
            Rs6.Fields("DSCNT").Value = Text3(7).Text
            Rs6.Fields("DSCNTAMT").Value = Text3(8).Text
            Rs6.Fields("ADVAMT").Value = Text3(9).Text
            Rs6.Fields("UNPCNT").Value = Text3(10).Text

            Rs6.Fields("TAXPCNT").Value = Text3(11).Text
            Rs6.Fields("INARMK").Value = Text3(12).Text
            Rs6.Fields("OTINA").Value = Text3(13).Text
            Rs6.Fields("INBRMK").Value = Text3(14).Text
            Rs6.Fields("OTINB").Value = Text3(15).Text
            Rs6.Fields("OUTARMK").Value = Text3(16).Text
            Rs6.Fields("OTOUTA").Value = Text3(17).Text
            Rs6.Fields("OUTBRMK").Value = Text3(18).Text
            Rs6.Fields("OTOUTB").Value = Text3(19).Text
            Rs6.Fields("RMK01").Value = Text3(20).Text
            Rs6.Fields("RMK02").Value = Text3(21).Text
            Rs6.Fields("RMK03").Value = Text3(22).Text
            Rs6.Fields("RMK04").Value = Text3(23).Text
            Rs6.Fields("RMK05").Value = Text3(24).Text
            Rs6.Fields("RMK06").Value = Text3(25).Text
            Rs6.Fields("RMK07").Value = Text3(26).Text
            Rs6.Fields("RMK08").Value = Text3(27).Text
            Rs6.Fields("RMK09").Value = Text3(28).Text
            Rs6.Fields("RMK10").Value = Text3(29).Text
            Rs6.Fields("RMK11").Value = Text3(30).Text
            Rs6.Fields("RMK12").Value = Text3(31).Text
            Rs6.Fields("RMK13").Value = Text3(32).Text
            Rs6.Fields("RMK14").Value = Text3(33).Text
            Rs6.Fields("RMK15").Value = Text3(34).Text
            Rs6.Fields("RMK16").Value = Text3(35).Text
            Rs6.Fields("RMK17").Value = Text3(36).Text
            Rs6.Fields("RMK18").Value = Text3(37).Text
            Rs6.Fields("RMK19").Value = Text3(38).Text
            Rs6.Fields("RMK20").Value = Text3(39).Text
            Rs6.Fields("RMK21").Value = Text3(40).Text
            Rs6.Fields("RMK22").Value = Text3(41).Text
            Rs6.Fields("RMK23").Value = Text3(42).Text
            Rs6.Fields("RMK24").Value = Text3(43).Text
            Rs6.Fields("RMK25").Value = Text3(44).Text
            Rs6.Fields("RMK26").Value = Text3(45).Text
            Rs6.Fields("RMK27").Value = Text3(46).Text
            Rs6.Fields("RMK28").Value = Text3(47).Text
            Rs6.Fields("RMK29").Value = Text3(48).Text
            Rs6.Fields("RMK30").Value = Text3(49).Text
            Rs6.Update()
            ' Grid columns 4 and 5 of the current row show the saved percent and amount. The grid
            ' must have a current row here.
            DGd3.Item(4, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3.Item(5, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
        End If
        ' The grid is resized to 9600 scaled by ScrRate2 every time, whether or not a row was
        ' found.
        DGd3.Width = ScrRate2 * 9600
        DGd3.Refresh()
    End Sub


    Public Sub MAOdrp()

    End Sub

    Public Sub MAodrFldKind()

    End Sub
    Public Sub MAodrClmTle()

    End Sub
    Private Sub CmdEnd_Click(sender As System.Object, e As System.Windows.Forms.MouseEventArgs)
        ' The recordset and connection are released before the form closes, and then CMBALL is
        ' shown.
        CloseRsConn()
        Me.Close()
        CMBALL.Show()
    End Sub

End Class
