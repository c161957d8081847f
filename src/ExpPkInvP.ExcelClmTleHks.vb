' Writes one header row of column titles into the Excel sheet held by oXL, on the row after
' RowTrn. Each cell from A to J, or merged pair, gets the same font, size and alignment and top
' and bottom borders. It then gets the longest title variant that fits the cell's width budget in
' the FldChr fields, measured with g and XFont. The titles for B and C depend on which OptNbr
' radio button is checked. Before the call, oXL, g, XFont, FONTSZ, RowTrn, PAGEREST and the FldChr
' widths must be set, and PAGEREST shrinks by one header row on return.
Imports ADODB.Connection
Imports ADODB.Recordset

Imports System.Reflection.Missing
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft
Imports Microsoft.VisualBasic
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub ExcelClmTleHks()
        ' RowTrn is shared row state, so the header goes on the next free row and later writers
        ' continue below it.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge gets line style 3 while the other edges get 9, which gives a different
        ' divider between columns; column A alone also sets its left edge, closing the table on
        ' that side.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The text width from MeasureString is scaled by 15/129.17118 and compared with the width
        ' budget FldChr1. For example, a measured width of 40 gives 40*15/129.17118 ≈ 4.645, so a
        ' budget of 5 takes "REC.".
        If FldChr1 >= g.MeasureString("REC.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("REC", XFont).Height * CDbl(1.2)
            oXL.Range(Range1).Value = "REC."
        Else
            ' Fallbacks go from longest to shortest. If neither "REC." nor "Rec." fits, "#" is
            ' written without any further width check.
            If FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "Rec."
            Else
                ' Setting RowHeight on any cell resizes the whole sheet row, so each column's
                ' assignment overwrites the one before it. The height from the last column written
                ' is the one that stays.
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "#"
            End If
        End If
        ' Picks the titles for column B (NBRATLE*) and, for the two-number options, column C
        ' (NBRBTLE*). Each comes in three forms, from widest to narrowest, to suit the width check
        ' below.
        If OptNbr0.Checked = True Or OptNbr1.Checked = True Then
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
            ' With no listed option checked, for example OptNbr20, the B titles become empty.
            ' NBRBTLE* are not touched in this branch and keep whatever values they had.
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        End If
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Same fit test as column A, with the FldChr2 budget applied to the B titles chosen above,
        ' widest form first.
        If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * CDbl(1.2)
            oXL.Range(Range1).Value = NBRATLE1
        Else
            If FldChr2 >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is written only when none of OptNbr20, 0, 1, 2, 3, 4 or 5 is checked. Those are
        ' the options that set no second-number title here. For them, C gets no title, font or
        ' borders at all.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False Then
            If OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' The C budget FldChr3 is tested against NBRBTLE1, then NBRBTLE2. NBRBTLE3 is
                ' written when neither fits.
                If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * CDbl(1.2)
                    oXL.Range(Range1).Value = NBRBTLE1
                Else
                    If FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * CDbl(1.2)
                        oXL.Range(Range1).Value = NBRBTLE2
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * CDbl(1.2)
                        oXL.Range(Range1).Value = NBRBTLE3
                    End If
                End If
            End If
        End If
        ' Column D always holds the description title and uses the same three-step fallback.
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' "Describe" is the last resort and is written without a width check.
        If FldChr4 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * CDbl(1.2)
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            If FldChr4 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "Describe"
            End If
        End If
        ' Quantity spans E:F. Formatting and the value go to E, the top-left cell of the merge,
        ' while the right border is put on F so it lands on the outer edge of the merged block.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' A merged block's budget is the sum of its two column budgets. For example, FldChr5 = 4
        ' and FldChr6 = 3 give 7 to set against the scaled width of "QUANTITY".
        If FldChr5 + FldChr6 >= g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * CDbl(1.2)
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            If FldChr5 + FldChr6 >= g.MeasureString("Quantity", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "Quantity"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "QT'Y"
            End If
        End If
        ' Unit price spans G:H and follows the same merge and border layout as E:F.
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Six variants are tried in turn, and "Price" is written unchecked when none of the first
        ' five fits in FldChr7 + FldChr8.
        If FldChr7 + FldChr8 >= g.MeasureString("UNIT PRICE", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("UNIT PRICE", XFont).Height * CDbl(1.2)
            oXL.Range(Range1).Value = "UNIT PRICE"
        Else
            If FldChr7 + FldChr8 >= g.MeasureString("Unit Price", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Unit Price", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "Unit Price"
            Else
                If FldChr7 + FldChr8 >= g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * CDbl(1.2)
                    oXL.Range(Range1).Value = "U/PRICE"
                Else
                    If FldChr7 + FldChr8 >= g.MeasureString("U/Price", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * CDbl(1.2)
                        oXL.Range(Range1).Value = "U/Price"
                    Else
                        If FldChr7 + FldChr8 >= g.MeasureString("PRICE", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * CDbl(1.2)
                            oXL.Range(Range1).Value = "PRICE"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * CDbl(1.2)
                            oXL.Range(Range1).Value = "Price"
                        End If
                    End If
                End If
            End If
        End If
        ' The sub-total block spans I:J, the last block in the header.
        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Here the right edge uses style 9, like the top and bottom, instead of the 3 used between
        ' the other columns, so the table's outer right edge matches its top and bottom.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Six fallbacks are checked against FldChr9 + FldChr10, down to "Total", which is written
        ' without a check. Because this column is written last, its RowHeight is the one the row
        ' keeps.
        If FldChr9 + FldChr10 >= g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * CDbl(1.2)
            oXL.Range(Range1).Value = "SUB TOTAL"
        Else
            If FldChr9 + FldChr10 >= g.MeasureString("Sub Total", XFont).Width * 15 / 129.17118 Then
                ' The height comes from a string that differs from the value written. With one
                ' font the measured height is normally the same anyway.
                oXL.Range(Range1).RowHeight = g.MeasureString("Sob Total", XFont).Height * CDbl(1.2)
                oXL.Range(Range1).Value = "Sub Total"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * CDbl(1.2)
                    oXL.Range(Range1).Value = "S/TOTAL"
                Else
                    If FldChr9 + FldChr10 >= g.MeasureString("S/Total", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * CDbl(1.2)
                        oXL.Range(Range1).Value = "S/Total"
                    Else
                        If FldChr9 + FldChr10 >= g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height * CDbl(1.2)
                            oXL.Range(Range1).Value = "TOTAL"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * CDbl(1.2)
                            oXL.Range(Range1).Value = "Total"
                        End If
                    End If
                End If
            End If
        End If
        ' PAGEREST drops by one line height of XFont times the same factor of 1.2 used for the row
        ' heights. All the titles share one font, so measuring a single combined string gives that
        ' line height, and callers can track the page space left after the header.
        PAGEREST = PAGEREST - (g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * CDbl(1.2))

    End Sub
End Class
