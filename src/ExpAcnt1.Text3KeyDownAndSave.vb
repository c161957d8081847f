' Edits one order record in the ADO recordset Rs6 through indexed Text3 boxes. Text3_KeyDown runs
' on every key: it caps remark boxes at 75 characters through ExpOdrToHistory, recomputes discount
' and net amount when the key is in box 6 or 7, and moves focus. BtnSave_Click re-reads Rs6, seeks
' the record keyed by EE, fills its nulls, copies the boxes into its columns and mirrors the
' discount into grid DGd3.
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender's TabIndex is used as its index into Text3 and Label3, so the code relies on the
    ''' two matching.
    ''' </summary>
    Private Sub Text3_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        Dim f As TextBox
        f = DirectCast(sender, TextBox)

        ' Boxes 19 to 48 feed RMK01 to RMK30 on save; after ChrChk, CCHI + CENG is compared
        ' against 75.
        If f.TabIndex > 18 Then
            ExpOdrToHistory.CHRTYPE = Trim(Text3(f.TabIndex).Text)
            ExpOdrToHistory.ChrChk()
            If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 75 Then
                MsgBox("你的附註條件行有超過 75 個字元的, 中文字是 2 個字元 !")
                ' Keeps CInt(75 - CCHI/2 - 1) characters, e.g. CCHI = 20 gives Mid(text, 1, 64);
                ' KeyDown fires before the pressed key's character is inserted.
                Text3(f.TabIndex).Text = Mid(CStr(ExpOdrToHistory.CHRTYPE), 1, CInt(75 - ExpOdrToHistory.CCHI / 2 - 1))
                Text3(f.TabIndex).Refresh()
            End If
        End If

        '計算扣款金額
        If f.TabIndex = 6 Or f.TabIndex = 7 Then
            '扣款%
            '更新Rs6
            If IsNumeric(Text3(6).Text) Then
                ' A positive percentage wins: 5% of ODRAMT 12345 gives DSCNTAMT Int(617.25) = 617
                ' and NETAMT 11728. This runs on any key in box 6 or 7, and each branch writes the
                ' record at once.
                If CDbl(Text3(6).Text) > 0 Then
                    Rs6.Fields("DSCNT").Value = CDbl(Text3(6).Text)
                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Text3(6).Text) * Rs6.Fields("ODRAMT").Value / 100)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    ' Zero or negative percentage: box 7's amount is used as typed, or 0 if not
                    ' numeric.
                    Rs6.Fields("DSCNT").Value = 0
                    If IsNumeric(Text3(7).Text) Then
                        Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    Else
                        Rs6.Fields("DSCNTAMT").Value = 0
                        Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                        Rs6.Update()
                    End If
                End If
            Else
                ' A non-numeric percentage is reset to 0 in the record and box 6; the amount then
                ' comes from box 7 as above.
                Rs6.Fields("DSCNT").Value = 0
                Text3(6).Text = 0
                If IsNumeric(Text3(7).Text) Then
                    Rs6.Fields("DSCNTAMT").Value = CDbl(Text3(7).Text)
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                Else
                    Rs6.Fields("DSCNTAMT").Value = 0
                    Rs6.Fields("NETAMT").Value = Rs6.Fields("ODRAMT").Value - Rs6.Fields("DSCNTAMT").Value
                    Rs6.Update()
                End If
            End If
            ' Shows what was stored, so with a positive percentage any amount typed in box 7 is
            ' overwritten.
            Text3(6).Text = Rs6.Fields("DSCNT").Value
            Text3(7).Text = Rs6.Fields("DSCNTAMT").Value
        End If

        ' Enter advances only when Name is "Text" plus the TabIndex; from box 47 up it wraps to
        ' box 0.
        If e.KeyCode = Keys.Enter Then
            If f.TabIndex < 47 Then
                If f.Name = "Text" & f.TabIndex Then
                    ' From box 18 on, the next box widens to 700 and the current narrows to 350;
                    ' for boxes 18 to 23 labels swap too, e.g. from 18 Label3(44) hides and
                    ' Label3(43) shows.
                    If f.TabIndex > 17 Then
                        Text3(f.TabIndex + 1).Width = 700
                        Text3(f.TabIndex).Width = 350
                        If f.TabIndex < 24 Then
                            Label3(f.TabIndex + 26).Visible = False
                            Label3(f.TabIndex + 25).Visible = True
                        End If
                    End If
                    Text3(f.TabIndex + 1).Focus()
                End If
            Else
                Text3(0).Focus()
            End If
        End If

        ' Same as Enter, but runs to box 48 and stays there instead of wrapping.
        If e.KeyCode = Keys.Down Then
            If f.TabIndex < 48 Then
                If f.Name = "Text" & f.TabIndex Then
                    If f.TabIndex > 17 Then
                        Text3(f.TabIndex + 1).Width = 700
                        Text3(f.TabIndex).Width = 350
                        If f.TabIndex < 24 Then
                            Label3(f.TabIndex + 26).Visible = False
                            Label3(f.TabIndex + 25).Visible = True
                        End If
                    End If
                    Text3(f.TabIndex + 1).Focus()
                End If
            Else
                Text3(48).Focus()
            End If
        End If

        ' Up moves back under the same name check; box 0 keeps focus.
        If e.KeyCode = Keys.Up Then
            If f.TabIndex > 0 Then
                If f.Name = "Text" & f.TabIndex Then Text3(f.TabIndex - 1).Focus()
            Else
                Text3(0).Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing is written when the seek finds no match, but the grid is still refreshed.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As System.EventArgs)
        PanText3.Visible = False

        Rs6.Requery()
        ' Index must be set before Seek, which lands on the first record whose CODE equals EE.
        Rs6.Index = "CODE"
        Rs6.Seek(EE, SeekEnum.adSeekFirstEQ)
        If Rs6.EOF = False Then
            For I As Integer = 0 To Rs6.Fields.Count - 1
                ' Nulls are filled first: type 202, ADO's adVarWChar, gets an empty string, any
                ' other type 0, each written with its own Update.
                If IsDBNull(Rs6.Fields(I).Value) Then
                    If Rs6.Fields(I).Type = 202 Then
                        Rs6.Fields(I).Value = ""
                    Else
                        Rs6.Fields(I).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next

            Rs6.Fields("ODRNBR").Value = Text3(2).Text
            Rs6.Fields("ODRDTE").Value = Text3(3).Text
            Rs6.Fields("DELDTE").Value = Text3(4).Text

            Rs6.Fields("DSCNT").Value = Text3(6).Text
            Rs6.Fields("DSCNTAMT").Value = Text3(7).Text
            Rs6.Fields("ADVAMT").Value = Text3(8).Text
            '20150301
            Rs6.Fields("UNPCNT").Value = Text3(9).Text
            Rs6.Fields("TAXPCNT").Value = Text3(10).Text

            Rs6.Fields("INARMK").Value = Text3(11).Text
            Rs6.Fields("OTINA").Value = Text3(12).Text
            Rs6.Fields("INBRMK").Value = Text3(13).Text
            Rs6.Fields("OTINB").Value = Text3(14).Text
            '20150301
            Rs6.Fields("OUTARMK").Value = Text3(15).Text
            Rs6.Fields("OTOUTA").Value = Text3(16).Text
            Rs6.Fields("OUTBRMK").Value = Text3(17).Text
            Rs6.Fields("OTOUTB").Value = Text3(18).Text

            ' Remark boxes map as box index = RMK number + 18.
            Rs6.Fields("RMK01").Value = Text3(19).Text
            Rs6.Fields("RMK02").Value = Text3(20).Text
            Rs6.Fields("RMK03").Value = Text3(21).Text
            Rs6.Fields("RMK04").Value = Text3(22).Text
            Rs6.Fields("RMK05").Value = Text3(23).Text
            Rs6.Fields("RMK06").Value = Text3(24).Text
            Rs6.Fields("RMK07").Value = Text3(25).Text
            Rs6.Fields("RMK08").Value = Text3(26).Text
            Rs6.Fields("RMK09").Value = Text3(27).Text
            Rs6.Fields("RMK10").Value = Text3(28).Text
            Rs6.Fields("RMK11").Value = Text3(29).Text
            Rs6.Fields("RMK12").Value = Text3(30).Text
            Rs6.Fields("RMK13").Value = Text3(31).Text
            Rs6.Fields("RMK14").Value = Text3(32).Text
            Rs6.Fields("RMK15").Value = Text3(33).Text
            Rs6.Fields("RMK16").Value = Text3(34).Text
            Rs6.Fields("RMK17").Value = Text3(35).Text
            Rs6.Fields("RMK18").Value = Text3(36).Text
            Rs6.Fields("RMK19").Value = Text3(37).Text
            Rs6.Fields("RMK20").Value = Text3(38).Text
            Rs6.Fields("RMK21").Value = Text3(39).Text
            Rs6.Fields("RMK22").Value = Text3(40).Text
            Rs6.Fields("RMK23").Value = Text3(41).Text
            Rs6.Fields("RMK24").Value = Text3(42).Text
            Rs6.Fields("RMK25").Value = Text3(43).Text
            Rs6.Fields("RMK26").Value = Text3(44).Text
            Rs6.Fields("RMK27").Value = Text3(45).Text
            Rs6.Fields("RMK28").Value = Text3(46).Text
            Rs6.Fields("RMK29").Value = Text3(47).Text
            Rs6.Fields("RMK30").Value = Text3(48).Text
            Rs6.Update()
            ' Mirrors the saved discount into columns 6 and 7 of DGd3's current row, so a current
            ' row must exist.
            DGd3(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
        End If
        DGd3.Refresh()
    End Sub

End Class
