' Saves the edit panel back to one order record and mirrors the change in the grid. It checks the
' amount and percent boxes, hides PanText3 and re-reads Rs6. It then seeks the record whose CODE
' key matches Text3(0) and copies the Text3 boxes into its fields. It derives TAXMARK from the
' stored percentages and copies the discount and remark fields into the current row of DGd3. Rs6
' must support an index named CODE, and DGd3 must have a current row whenever the record is found.
Imports ADODB 'ADODBを使用するとき

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' These indices feed ODRAMT, DSCNT, DSCNTAMT, ADVAMT, UNPCNT and TAXPCNT. IsNumeric
        ' returns False for an empty box, so a blank amount also stops the save. The first failing
        ' box gets the focus and the handler returns before anything is written, so the panel
        ' stays open for correction.
        For Each k As Integer In New Integer() {5, 7, 8, 9, 10, 11}
            If Not IsNumeric(Text3(k).Text) Then
                Text3(k).Focus()
                Exit Sub
            End If
        Next

        ' The panel is closed only after every numeric check has passed.
        PanText3.Visible = False
        CmdDo.Visible = True
        ' Requery reloads the recordset before the lookup, so the seek and the later writes use
        ' the rows as they now stand in the data source.
        Rs6.Requery()
        ' Index must be named before Seek. Seek looks for a CODE value equal to Text3(0), which is
        ' used only as the key and is never written back.
        Rs6.Index = "CODE"
        Rs6.Seek(Text3(0).Text)

        ' If no record has that code, Rs6 is at EOF and nothing is written. The panel still stays
        ' closed, and the grid is still resized below.
        If Rs6.EOF = False Then
            ' Each null field is replaced before the form values go in. Fields whose ADO type code
            ' is 202 get an empty string, and every other type gets 0. Each replacement is
            ' committed at once, so afterwards no field of this record is null, including fields
            ' the form never sets.
            For I = 0 To Rs6.Fields.Count - 1
                If IsDBNull(Rs6.Fields(I).Value) = True Then
                    If Rs6.Fields(I).Type = 202 Then
                        Rs6.Fields(I).Value = ""
                    Else
                        Rs6.Fields(I).Value = 0
                    End If
                    Rs6.Update()
                End If
            Next
            ' The text is assigned as typed, and ADO converts it to each column's type. Boxes 5
            ' and 7 through 11 were checked as numeric above, but the other boxes reach the
            ' database unchecked.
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
            ' The thirty remark boxes Text3(20) to Text3(49) map to RMK01 to RMK30, and the box
            ' index is the remark number plus 19. For example, Text3(35) goes to RMK16. When
            ' IsInputChar returns True for a box, the remark is stored as an empty string instead
            ' of the typed text.
            If IsInputChar(Text3(20).Text) = False Then
                Rs6.Fields("RMK01").Value = Text3(20).Text
            Else
                Rs6.Fields("RMK01").Value = ""
            End If
            If IsInputChar(Text3(21).Text) = False Then
                Rs6.Fields("RMK02").Value = Text3(21).Text
            Else
                Rs6.Fields("RMK02").Value = ""
            End If
            If IsInputChar(Text3(22).Text) = False Then
                Rs6.Fields("RMK03").Value = Text3(22).Text
            Else
                Rs6.Fields("RMK03").Value = ""
            End If
            If IsInputChar(Text3(23).Text) = False Then
                Rs6.Fields("RMK04").Value = Text3(23).Text
            Else
                Rs6.Fields("RMK04").Value = ""
            End If
            If IsInputChar(Text3(24).Text) = False Then
                Rs6.Fields("RMK05").Value = Text3(24).Text
            Else
                Rs6.Fields("RMK05").Value = ""
            End If
            If IsInputChar(Text3(25).Text) = False Then
                Rs6.Fields("RMK06").Value = Text3(25).Text
            Else
                Rs6.Fields("RMK06").Value = ""
            End If
            If IsInputChar(Text3(26).Text) = False Then
                Rs6.Fields("RMK07").Value = Text3(26).Text
            Else
                Rs6.Fields("RMK07").Value = ""
            End If
            If IsInputChar(Text3(27).Text) = False Then
                Rs6.Fields("RMK08").Value = Text3(27).Text
            Else
                Rs6.Fields("RMK08").Value = ""
            End If
            If IsInputChar(Text3(28).Text) = False Then
                Rs6.Fields("RMK09").Value = Text3(28).Text
            Else
                Rs6.Fields("RMK09").Value = ""
            End If
            If IsInputChar(Text3(29).Text) = False Then
                Rs6.Fields("RMK10").Value = Text3(29).Text
            Else
                Rs6.Fields("RMK10").Value = ""
            End If
            If IsInputChar(Text3(30).Text) = False Then
                Rs6.Fields("RMK11").Value = Text3(30).Text
            Else
                Rs6.Fields("RMK11").Value = ""
            End If
            If IsInputChar(Text3(31).Text) = False Then
                Rs6.Fields("RMK12").Value = Text3(31).Text
            Else
                Rs6.Fields("RMK12").Value = ""
            End If
            If IsInputChar(Text3(32).Text) = False Then
                Rs6.Fields("RMK13").Value = Text3(32).Text
            Else
                Rs6.Fields("RMK13").Value = ""
            End If
            If IsInputChar(Text3(33).Text) = False Then
                Rs6.Fields("RMK14").Value = Text3(33).Text
            Else
                Rs6.Fields("RMK14").Value = ""
            End If
            If IsInputChar(Text3(34).Text) = False Then
                Rs6.Fields("RMK15").Value = Text3(34).Text
            Else
                Rs6.Fields("RMK15").Value = ""
            End If
            If IsInputChar(Text3(35).Text) = False Then
                Rs6.Fields("RMK16").Value = Text3(35).Text
            Else
                Rs6.Fields("RMK16").Value = ""
            End If
            If IsInputChar(Text3(36).Text) = False Then
                Rs6.Fields("RMK17").Value = Text3(36).Text
            Else
                Rs6.Fields("RMK17").Value = ""
            End If
            If IsInputChar(Text3(37).Text) = False Then
                Rs6.Fields("RMK18").Value = Text3(37).Text
            Else
                Rs6.Fields("RMK18").Value = ""
            End If
            If IsInputChar(Text3(38).Text) = False Then
                Rs6.Fields("RMK19").Value = Text3(38).Text
            Else
                Rs6.Fields("RMK19").Value = ""
            End If
            If IsInputChar(Text3(39).Text) = False Then
                Rs6.Fields("RMK20").Value = Text3(39).Text
            Else
                Rs6.Fields("RMK20").Value = ""
            End If
            If IsInputChar(Text3(40).Text) = False Then
                Rs6.Fields("RMK21").Value = Text3(40).Text
            Else
                Rs6.Fields("RMK21").Value = ""
            End If
            If IsInputChar(Text3(41).Text) = False Then
                Rs6.Fields("RMK22").Value = Text3(41).Text
            Else
                Rs6.Fields("RMK22").Value = ""
            End If
            If IsInputChar(Text3(42).Text) = False Then
                Rs6.Fields("RMK23").Value = Text3(42).Text
            Else
                Rs6.Fields("RMK23").Value = ""
            End If
            If IsInputChar(Text3(43).Text) = False Then
                Rs6.Fields("RMK24").Value = Text3(43).Text
            Else
                Rs6.Fields("RMK24").Value = ""
            End If
            If IsInputChar(Text3(44).Text) = False Then
                Rs6.Fields("RMK25").Value = Text3(44).Text
            Else
                Rs6.Fields("RMK25").Value = ""
            End If
            If IsInputChar(Text3(45).Text) = False Then
                Rs6.Fields("RMK26").Value = Text3(45).Text
            Else
                Rs6.Fields("RMK26").Value = ""
            End If
            If IsInputChar(Text3(46).Text) = False Then
                Rs6.Fields("RMK27").Value = Text3(46).Text
            Else
                Rs6.Fields("RMK27").Value = ""
            End If
            If IsInputChar(Text3(47).Text) = False Then
                Rs6.Fields("RMK28").Value = Text3(47).Text
            Else
                Rs6.Fields("RMK28").Value = ""
            End If
            If IsInputChar(Text3(48).Text) = False Then
                Rs6.Fields("RMK29").Value = Text3(48).Text
            Else
                Rs6.Fields("RMK29").Value = ""
            End If
            If IsInputChar(Text3(49).Text) = False Then
                Rs6.Fields("RMK30").Value = Text3(49).Text
            Else
                Rs6.Fields("RMK30").Value = ""
            End If
            ' This Update commits all the form values. TAXMARK is then worked out from the
            ' committed values and saved by a second Update.
            Rs6.Update()
            ' The mark is set if either percentage is zero. For example, TAXPCNT 0 with UNPCNT 8
            ' gives "*", while TAXPCNT 10 with UNPCNT 8 gives "". Or evaluates both sides, so both
            ' fields are always read.
            If Rs6.Fields("TAXPCNT").Value = 0 Or Rs6.Fields("UNPCNT").Value = 0 Then
                Rs6.Fields("TAXMARK").Value = "*"
            Else
                Rs6.Fields("TAXMARK").Value = ""
            End If
            Rs6.Update()
            ' The values are read back from Rs6 rather than from the text boxes, so the grid shows
            ' what the record now holds. They go into whichever row DGd3 has as current. Columns 4
            ' and 5 take the discount fields, and the other grid columns are not refreshed here.
            DGd3.Item(4, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNT").Value
            DGd3.Item(5, DGd3.CurrentRow.Index).Value = Rs6.Fields("DSCNTAMT").Value
            ' Remark columns follow the rule grid column = remark number + 5. For example, RMK01
            ' goes to column 6 and RMK30 goes to column 35, so DGd3 needs at least 36 columns.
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
        ' This runs whether or not the record was found. The width scales linearly with ScrRate2,
        ' so a ScrRate2 of 0.1 gives a width of 960.
        DGd3.Width = ScrRate2 * 9600
        ' Refresh repaints the grid so the copied cell values and the new width show at once.
        DGd3.Refresh()
    End Sub
End Class
