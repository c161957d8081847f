' Saves the edits from the Text3 entry panel back to the Rs6 record whose CODE matches Text3(0),
' then mirrors part of that record into the current row of the DGd3 grid. The path is: check six
' numeric boxes, hide the panel, refresh and seek the recordset, replace null fields, copy box
' values into fields, set TAXMARK, and copy selected fields into grid cells. The handler shares
' Rs6, the Text3 array, DGd3 and ScrRate2 with the rest of the form. Rs6 must already be open on a
' provider that supports indexes and Seek.
Imports ADODB

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Private Sub BtnSave_Click(sender As Object, e As EventArgs)
        ' The indexes 5, 7, 8, 9, 10 and 11 are the boxes later written to ODRAMT, DSCNT,
        ' DSCNTAMT, ADVAMT, UNPCNT and TAXPCNT. Text3(6), which goes to CDLR, is not checked.
        ' IsNumeric returns False for an empty string, so a blank amount box also blocks the save.
        For Each k As Integer In New Integer() {5, 7, 8, 9, 10, 11}
            If Not IsNumeric(Text3(k).Text) Then
                ' On the first box that fails, focus moves to it and the handler returns. Nothing
                ' is written and the panel stays open, so the user can correct that value and
                ' press save again.
                Text3(k).Focus()
                Exit Sub
            End If
        Next

        ''按存
        PanText3.Visible = False
        ' The panel is hidden before the lookup. When no record matches Text3(0), the panel still
        ' closes and nothing is saved.
        CmdDo.Visible = True
        Dim i As Integer

        ' Requery reloads the recordset so the seek sees the current table contents. It also
        ' resets the position, so the Index and Seek calls must come after it.
        Rs6.Requery()
        ' ADO Seek only works once Index names an index, here CODE. Setting the index after Seek
        ' would leave the seek without a key order.
        Rs6.Index = "CODE"
        ' adSeekFirstEQ goes to the first record whose key equals the text. When nothing matches,
        ' the recordset is left at EOF, which the next test checks.
        Rs6.Seek(Text3(0).Text, SeekEnum.adSeekFirstEQ)

        If Not Rs6.EOF Then
            ' Every null field is replaced before the edits: adVarWChar fields become an empty
            ' string and other types become 0. Update runs once for each null replaced, so a
            ' record with three nulls is written three times before the main edits.
            For i = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(i).Value) Then
                    If Rs6.Fields(i).Type = DataTypeEnum.adVarWChar Then
                        Rs6.Fields(i).Value = ""
                    Else
                        Rs6.Fields(i).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next

            ' Values are assigned as strings from the boxes, and ADO converts each one to the
            ' field's type. Text3(1) is not written anywhere. Boxes 12 to 19 are copied as they
            ' stand, without the IsInputChar test used for the remarks.
            Rs6.Fields("ODRNBR").Value = Text3(2).Text
            Rs6.Fields("ODRDTE").Value = Text3(3).Text
            Rs6.Fields("DELDTE").Value = Text3(4).Text
            Rs6.Fields("ODRAMT").Value = Text3(5).Text
            Rs6.Fields("CDLR").Value = Text3(6).Text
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

            ' Remark boxes Text3(20) to Text3(49) map in order to RMK01 to RMK30, so the box index
            ' is the remark number plus 19; for example, Text3(33) goes to RMK14. When IsInputChar
            ' returns True for a box, its field is stored as an empty string instead of the box
            ' text.
            If Not (IsInputChar(Text3(20).Text)) Then
                Rs6.Fields("RMK01").Value = Text3(20).Text
            Else
                Rs6.Fields("RMK01").Value = ""
            End If
            If Not (IsInputChar(Text3(21).Text)) Then
                Rs6.Fields("RMK02").Value = Text3(21).Text
            Else
                Rs6.Fields("RMK02").Value = ""
            End If
            If Not (IsInputChar(Text3(22).Text)) Then
                Rs6.Fields("RMK03").Value = Text3(22).Text
            Else
                Rs6.Fields("RMK03").Value = ""
            End If
            If Not (IsInputChar(Text3(23).Text)) Then
                Rs6.Fields("RMK04").Value = Text3(23).Text
            Else
                Rs6.Fields("RMK04").Value = ""
            End If
            If Not (IsInputChar(Text3(24).Text)) Then
                Rs6.Fields("RMK05").Value = Text3(24).Text
            Else
                Rs6.Fields("RMK05").Value = ""
            End If
            If Not (IsInputChar(Text3(25).Text)) Then
                Rs6.Fields("RMK06").Value = Text3(25).Text
            Else
                Rs6.Fields("RMK06").Value = ""
            End If
            If Not (IsInputChar(Text3(26).Text)) Then
                Rs6.Fields("RMK07").Value = Text3(26).Text
            Else
                Rs6.Fields("RMK07").Value = ""
            End If
            If Not (IsInputChar(Text3(27).Text)) Then
                Rs6.Fields("RMK08").Value = Text3(27).Text
            Else
                Rs6.Fields("RMK08").Value = ""
            End If
            If Not (IsInputChar(Text3(28).Text)) Then
                Rs6.Fields("RMK09").Value = Text3(28).Text
            Else
                Rs6.Fields("RMK09").Value = ""
            End If
            If Not (IsInputChar(Text3(29).Text)) Then
                Rs6.Fields("RMK10").Value = Text3(29).Text
            Else
                Rs6.Fields("RMK10").Value = ""
            End If
            If Not (IsInputChar(Text3(30).Text)) Then
                Rs6.Fields("RMK11").Value = Text3(30).Text
            Else
                Rs6.Fields("RMK11").Value = ""
            End If
            If Not (IsInputChar(Text3(31).Text)) Then
                Rs6.Fields("RMK12").Value = Text3(31).Text
            Else
                Rs6.Fields("RMK12").Value = ""
            End If
            If Not (IsInputChar(Text3(32).Text)) Then
                Rs6.Fields("RMK13").Value = Text3(32).Text
            Else
                Rs6.Fields("RMK13").Value = ""
            End If

            If Not (IsInputChar(Text3(33).Text)) Then
                Rs6.Fields("RMK14").Value = Text3(33).Text
            Else
                Rs6.Fields("RMK14").Value = ""
            End If
            If Not (IsInputChar(Text3(34).Text)) Then
                Rs6.Fields("RMK15").Value = Text3(34).Text
            Else
                Rs6.Fields("RMK15").Value = ""
            End If
            If Not (IsInputChar(Text3(35).Text)) Then
                Rs6.Fields("RMK16").Value = Text3(35).Text
            Else
                Rs6.Fields("RMK16").Value = ""
            End If
            If Not (IsInputChar(Text3(36).Text)) Then
                Rs6.Fields("RMK17").Value = Text3(36).Text
            Else
                Rs6.Fields("RMK17").Value = ""
            End If
            If Not (IsInputChar(Text3(37).Text)) Then
                Rs6.Fields("RMK18").Value = Text3(37).Text
            Else
                Rs6.Fields("RMK18").Value = ""
            End If
            If Not (IsInputChar(Text3(38).Text)) Then
                Rs6.Fields("RMK19").Value = Text3(38).Text
            Else
                Rs6.Fields("RMK19").Value = ""
            End If
            If Not (IsInputChar(Text3(39).Text)) Then
                Rs6.Fields("RMK20").Value = Text3(39).Text
            Else
                Rs6.Fields("RMK20").Value = ""
            End If
            If Not (IsInputChar(Text3(40).Text)) Then
                Rs6.Fields("RMK21").Value = Text3(40).Text
            Else
                Rs6.Fields("RMK21").Value = ""
            End If
            If Not (IsInputChar(Text3(41).Text)) Then
                Rs6.Fields("RMK22").Value = Text3(41).Text
            Else
                Rs6.Fields("RMK22").Value = ""
            End If
            If Not (IsInputChar(Text3(42).Text)) Then
                Rs6.Fields("RMK23").Value = Text3(42).Text
            Else
                Rs6.Fields("RMK23").Value = ""
            End If
            If Not (IsInputChar(Text3(43).Text)) Then
                Rs6.Fields("RMK24").Value = Text3(43).Text
            Else
                Rs6.Fields("RMK24").Value = ""
            End If
            If Not (IsInputChar(Text3(44).Text)) Then
                Rs6.Fields("RMK25").Value = Text3(44).Text
            Else
                Rs6.Fields("RMK25").Value = ""
            End If
            If Not (IsInputChar(Text3(45).Text)) Then
                Rs6.Fields("RMK26").Value = Text3(45).Text
            Else
                Rs6.Fields("RMK26").Value = ""
            End If
            If Not (IsInputChar(Text3(46).Text)) Then
                Rs6.Fields("RMK27").Value = Text3(46).Text
            Else
                Rs6.Fields("RMK27").Value = ""
            End If
            If Not (IsInputChar(Text3(47).Text)) Then
                Rs6.Fields("RMK28").Value = Text3(47).Text
            Else
                Rs6.Fields("RMK28").Value = ""
            End If
            If Not (IsInputChar(Text3(48).Text)) Then
                Rs6.Fields("RMK29").Value = Text3(48).Text
            Else
                Rs6.Fields("RMK29").Value = ""
            End If
            If Not (IsInputChar(Text3(49).Text)) Then
                Rs6.Fields("RMK30").Value = Text3(49).Text
            Else
                Rs6.Fields("RMK30").Value = ""
            End If
            ' This single Update commits all the field assignments above in one write.
            Rs6.Update()


            ' The test reads the values back from the record, after conversion, rather than from
            ' the text boxes. The flag is "*" when either percentage is zero. For example, TAXPCNT
            ' 0 with UNPCNT 5 gives "*", and TAXPCNT 5 with UNPCNT 8 gives "". Or evaluates both
            ' comparisons.
            If Rs6.Fields("TAXPCNT").Value = 0 Or Rs6.Fields("UNPCNT").Value = 0 Then
                Rs6.Fields("TAXMARK").Value = "*"
            Else
                Rs6.Fields("TAXMARK").Value = ""
            End If
            ' A second Update is needed because TAXMARK is set after the first commit.
            Rs6.Update()

            ' The grid is updated from the record values, so a reload is not needed. The code
            ' assumes DGd3 has a current row and that it shows the record just saved. Columns 4
            ' and 5 take DSCNT and DSCNTAMT. Columns 6 to 35 take RMK01 to RMK30, so the column
            ' number is the remark number plus 5; for example, RMK20 goes to column 25.
            DGd3.Item(4, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3.Item(5, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
            DGd3.Item(6, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK01").Value
            DGd3.Item(7, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK02").Value
            DGd3.Item(8, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK03").Value
            DGd3.Item(9, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK04").Value
            DGd3.Item(10, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK05").Value
            DGd3.Item(11, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK06").Value
            DGd3.Item(12, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK07").Value
            DGd3.Item(13, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK08").Value
            DGd3.Item(14, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK09").Value
            DGd3.Item(15, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK10").Value
            DGd3.Item(16, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK11").Value
            DGd3.Item(17, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK12").Value
            DGd3.Item(18, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK13").Value
            DGd3.Item(19, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK14").Value
            DGd3.Item(20, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK15").Value
            DGd3.Item(21, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK16").Value
            DGd3.Item(22, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK17").Value
            DGd3.Item(23, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK18").Value
            DGd3.Item(24, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK19").Value
            DGd3.Item(25, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK20").Value
            DGd3.Item(26, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK21").Value
            DGd3.Item(27, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK22").Value
            DGd3.Item(28, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK23").Value
            DGd3.Item(29, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK24").Value
            DGd3.Item(30, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK25").Value
            DGd3.Item(31, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK26").Value
            DGd3.Item(32, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK27").Value
            DGd3.Item(33, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK28").Value
            DGd3.Item(34, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK29").Value
            DGd3.Item(35, DGd3.CurrentRow.Index).Value = Rs6.Fields("RMK30").Value

        End If
        ' This resize runs whether or not the record was found. The width is ScrRate2 times 9600,
        ' rounded by CInt; for example, a ScrRate2 of 0.1 gives 960 pixels. CInt rounds halves to
        ' the nearest even number.
        DGd3.Width = CInt(ScrRate2 * 9600)
        ' Refresh redraws the grid so the edited cells and the new width show at once.
        DGd3.Refresh()

    End Sub
End Class
