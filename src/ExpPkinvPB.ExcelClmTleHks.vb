' Writes one row of column titles into the Excel sheet reached through oXL, one row below RowTrn,
' and charges that row's height against PAGEREST. For each column it measures candidate labels
' with g.MeasureString in XFont and scales the width by 15 / 129.17118. It compares the result to
' that column's FldChr value, summed over the columns it spans when cells are merged. It writes
' the first candidate that fits, or the last one when none do. The titles for the number columns B
' and C depend on which OptNbr control is checked. RowTrn, Range1, Range2, FONTSZ, the NBR title
' fields and PAGEREST are all class state shared with the rest of the form.
Imports Microsoft.Office.Interop.Excel.XlBordersIndex

Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Leaves RowTrn on the header row it wrote, so the next write should go to RowTrn + 1.
    ''' </summary>
    Public Sub ExcelClmTleHks()
        ' RowTrn is raised before any cell is touched, so the caller must leave it on the last row
        ' already used.
        RowTrn = RowTrn + 1
        ' Range1 is class state reused for every column below; it only ever holds the address of
        ' the cell being styled.
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Inner right edges use line style 3 while top, bottom and outer edges use 9; column A
        ' also gets the left edge because it opens the row.
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
        ' Worked example: 129.17118 / 15 is about 8.611, so if "REC." measures 86.11 wide the
        ' threshold is 10, and any FldChr1 of 10 or more keeps the full label.
        If FldChr1 >= CDbl(g.MeasureString("REC.", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("REC", XFont).Height * 1.2
            oXL.Range(Range1).Value = "REC."
        ElseIf FldChr1 >= CDbl(g.MeasureString("Rec.", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Rec."
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.2
            ' This last branch has no width test, so "#" is written even when FldChr1 is below its
            ' width.
            oXL.Range(Range1).Value = "#"
        End If

        ' Each title comes in three lengths, uppercase full, shorter, and abbreviated, so the
        ' fitting logic for columns B and C can step down. Single-number options set only the NBRA
        ' fields; paired options also set NBRB for column C.
        If OptNbr0.Checked = True Or OptNbr1.Checked = True Then
            ' Options 0 and 1 give the same reference-number titles.
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "MAKER NUMBER" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "CUSTOMER NUMBER" : NBRATLE2 = "Customer Number" : NBRATLE3 = "Customer No."
        ElseIf OptNbr6.Checked = True Or OptNbr10.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OEM NUMBER" : NBRBTLE2 = "OEM Number" : NBRBTLE3 = "Oem No."
        ElseIf OptNbr7.Checked = True Or OptNbr11.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Or OptNbr12.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Or OptNbr13.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr14.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr15.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr16.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr17.Checked = True Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr18.Checked = True Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr19.Checked = True Then
            NBRATLE1 = "MAKER NUMBER" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        Else
            ' Only the NBRA titles are cleared here; the NBRB fields keep whatever an earlier call
            ' left in them.
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Same three-step fit as column A, but the candidates are the NBRA titles chosen above
        ' rather than fixed text.
        If FldChr2 >= CDbl(g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr2 >= CDbl(g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE2
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE3
        End If

        ' Column C is skipped when option 20 or any of options 0 to 5 is checked. Those options
        ' set only the NBRA titles, so writing C would show NBRB values left from an earlier call.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
            ' Column C uses FldChr3 as its width and steps through the NBRB titles in the same way
            ' as column B.
            If FldChr3 >= CDbl(g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr3 >= CDbl(g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE3
            End If
        End If

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' The final fallback "Describe" is written without a width test.
        If FldChr4 >= CDbl(g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.2
            oXL.Range(Range1).Value = "DESCRIPTION"
        ElseIf FldChr4 >= CDbl(g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Description"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Describe"
        End If

        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        ' After the merge, the value and font settings go to the top-left cell E, which Excel
        ' shows across E:F.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right border is set on F alone, so it lands on the outer edge of the merged block.
        ' Top and bottom borders are set on both cells.
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' The merged title may use the width of both columns, so the test compares against FldChr5
        ' + FldChr6.
        If FldChr5 + FldChr6 >= CDbl(g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.2
            oXL.Range(Range1).Value = "QUANTITY"
        ElseIf FldChr5 + FldChr6 >= CDbl(g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Quantity"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.2
            oXL.Range(Range1).Value = "QT'Y"
        End If

        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' There are six candidates, tried from the longest full form down to the shortest. Only
        ' the final "Price" is written without a width test.
        If FldChr7 + FldChr8 >= CDbl(g.MeasureString("UNIT PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("UNIT PRICE", XFont).Height * 1.2
            oXL.Range(Range1).Value = "UNIT PRICE"
        ElseIf FldChr7 + FldChr8 >= CDbl(g.MeasureString("Unit Price", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Unit Price", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Unit Price"
        ElseIf FldChr7 + FldChr8 >= CDbl(g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * 1.2
            oXL.Range(Range1).Value = "U/PRICE"
        ElseIf FldChr7 + FldChr8 >= CDbl(g.MeasureString("U/Price", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.2
            oXL.Range(Range1).Value = "U/Price"
        ElseIf FldChr7 + FldChr8 >= CDbl(g.MeasureString("PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 1.2
            oXL.Range(Range1).Value = "PRICE"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Price"
        End If

        Range1 = "I" & RowTrn
        Range2 = "K" & RowTrn
        ' The block is merged across three columns, I, J and K.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of K uses style 9 instead of 3, matching the top and bottom edges,
        ' because it closes the row on the right.
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' The fit test here sums FldChr9 and FldChr10 only. Candidates step from "SUB TOTAL" down
        ' to "Total", which is written unconditionally.
        If FldChr9 + FldChr10 >= CDbl(g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * 1.2
            oXL.Range(Range1).Value = "SUB TOTAL"
        ElseIf FldChr9 + FldChr10 >= CDbl(g.MeasureString("Sub Total", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Sob Total", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Sub Total"
        ElseIf FldChr9 + FldChr10 >= CDbl(g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * 1.2
            oXL.Range(Range1).Value = "S/TOTAL"
        ElseIf FldChr9 + FldChr10 >= CDbl(g.MeasureString("S/Total", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.2
            oXL.Range(Range1).Value = "S/Total"
        ElseIf FldChr9 + FldChr10 >= CDbl(g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height * 1.2
            oXL.Range(Range1).Value = "TOTAL"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Total"
        End If

        ' The page budget drops by one text line's height times 1.2, the same factor used for
        ' RowHeight. It measures a fixed string instead of the chosen labels, so the charge does
        ' not depend on which labels were picked; if that string measures 20 high, PAGEREST falls
        ' by 24.
        PAGEREST = PAGEREST - ((g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height) * 1.2)

    End Sub

End Class
