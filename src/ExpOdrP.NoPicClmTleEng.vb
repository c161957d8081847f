' Writes one header row of column titles into Excel through oXL for a table layout with no picture
' column. Each title cell is centred, set in Times New Roman at FONTSZ, and given borders. The
' code picks the longest title spelling whose width, measured with the Graphics object g, fits
' that column's width budget (the FldChr values, with pairs summed for merged columns). The titles
' for the number columns come from whichever OptNbr radio button is checked. The routine advances
' the shared row counter RowTrn and takes the row's height off the shared page budget PAGEREST.
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers must have oXL, g, FONTSZ and the FldChr widths ready before calling; RowTrn must
    ''' point at the last row already written, because the header goes on the row after it.
    ''' </summary>
    Sub NoPicClmTleEng()
        ' The measuring font matches the font later applied to every cell, so g.MeasureString
        ' reports the size the cell text will really have.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' RowTrn is incremented before anything is written, so each call puts its header on a
        ' fresh row and leaves RowTrn on that row.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Only column A gets a left border, since it is the first column; later cells set right,
        ' top and bottom, and each left edge comes from the right border of the cell before it.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

        ' Each fit test scales the measured pixel width by 15 / 129.17118 and compares it with the
        ' column budget, trying the longest spelling first. For example, if scaled "REC." needs
        ' 4.2 and FldChr1 is 4, "Rec." is tried next, and "#" is written when neither fits. Every
        ' branch also sets the row height to 1.6 times the text height, and the last cell written
        ' decides the row's final height.
        If FldChr1 >= g.MeasureString("REC.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("REC.", XFont).Height * 1.6
            oXL.Range(Range1).Value = "REC."
        ElseIf FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec.", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Rec."
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.6
            oXL.Range(Range1).Value = "#"
        End If

        ' Options 0 to 3 give a single number column (title set A only), and option 10 blanks the
        ' column. Options 4 to 9 name a pair and also fill title set B for column C. For example,
        ' OptNbr7 puts the "OEM" spellings in B and the "Our" spellings in C. If none is checked,
        ' both title sets keep whatever values they held before.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "Customer No."
            NBRATLE2 = "Custm No."
            NBRATLE3 = "Cstm. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "MAKER NUMBER"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."

        ElseIf OptNbr10.Checked = True Then
            ' Option 10 leaves column B with an empty title while it still keeps its formatting
            ' and borders.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "Customer No."
            NBRATLE2 = "Custm No."
            NBRATLE3 = "Cstm No."
            NBRBTLE1 = "OEM NUMBER"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "Customer No."
            NBRATLE2 = "Custm No."
            NBRATLE3 = "Cstm No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "Customer No."
            NBRATLE2 = "Custm No."
            NBRATLE3 = "Cstm No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Unlike the other columns, the second test adds EaMLen to the budget, so the middle
        ' spelling may be wider than FldChr2 alone. For example, with FldChr2 = 10 and EaMLen = 2,
        ' a scaled "Custm No." of 11.5 is accepted, whereas "Customer No." at 13 is not. The short
        ' form is the fallback and is written without any width check.
        If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr2 + EaMLen >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE2
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE3
        End If
        ' Column C is written only when no single-number option and not option 10 is checked, so
        ' in practice for the pair options 4 to 9. Otherwise C on this row is left untouched.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And
            OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Column C uses its own budget FldChr3 and fits title set B with the same
            ' longest-first cascade as column B, but without the EaMLen allowance.
            If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE3
            End If
        End If
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The description column falls back to "Describe" when even "Description" does not fit
        ' FldChr4.
        If FldChr4 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.6
            oXL.Range(Range1).Value = "DESCRIPTION"
        ElseIf FldChr4 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Description"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Describe"
        End If
        ' E and F are merged into one quantity cell, so its budget is FldChr5 + FldChr6. Text and
        ' font go to the top-left cell E, the right border goes on F, and the top and bottom
        ' borders span both cells.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr5 + FldChr6 >= g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.6
            oXL.Range(Range1).Value = "QUANTITY"
        ElseIf FldChr5 + FldChr6 >= g.MeasureString("Quantity", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Quantity"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Qt'y", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Qt'y"
        End If
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' G and H are merged for the price title and fitted against FldChr7 + FldChr8. The final
        ' Else writes "Price" whatever its width.
        If FldChr7 + FldChr8 >= g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "U/price"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("Price", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Price"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("Prc", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Prc", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Prc"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("U/Price", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "U/Price"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("PRICE", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 1.6
            oXL.Range(Range1).Value = "PRICE"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Price"
        End If

        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of the last merged pair gets style 9, the same as the top and bottom,
        ' where earlier columns use style 3 for their right edge.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr9 + FldChr10 >= g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * 1.6
            oXL.Range(Range1).Value = "SUB TOTAL"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("Sub Total", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Sub Total", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Sub Total"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("S/Total", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.6
            oXL.Range(Range1).Value = "S/Total"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("Sub", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Sub", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Sub"
        End If

        ' The remaining page space drops by the height of one header row, worked out with the same
        ' 1.6 factor as the row heights. The measured string is a fixed one rather than the titles
        ' actually chosen, so the deduction does not change with which spellings were picked.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6
    End Sub
End Class
