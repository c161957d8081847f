' Writes one header row of an item table into the Excel sheet held in oXL, on the row after the
' last one used. Each column from A to J gets the same font, centring and borders. Each column's
' caption is chosen by comparing its width value (FldChr1 to FldChr10) with candidate captions
' measured by g.MeasureString in XFont, stepping from long forms to short ones. The number columns
' take their captions from the OptNbr option buttons through the shared NBRATLE and NBRBTLE
' fields. RowTrn and PAGEREST are left updated for the code that writes the rows that follow.
Imports Excel = Microsoft.Office.Interop.Excel
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Console
Imports ADODB
Imports System.Data.OleDb

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Public Sub NoPicClmTleEng()
        ' The font is rebuilt from FONTSZ on every call, so the measurements below use the current
        ' size and match the Font.Size given to the cells.
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)

        ' RowTrn is advanced first, so the header lands on a new row and every later range in this
        ' method addresses that same row.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' Every cell gets this same styling, and the numeric alignment and border line style codes
        ' are passed to Excel as they are.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Only column A gets a left border. Each later cell's left edge comes from the right
        ' border of the cell before it.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' A caption is used only if the column's width value is at least the caption's measured
        ' width scaled by 15/129.17118. For example, a caption measuring 129.17118 pixels gives a
        ' threshold of 15, so "REC." is written when FldChr1 is 15 or more. Otherwise "Rec." is
        ' tried, and "#" is the last resort, written whether it fits or not.
        If FldChr1 >= g.MeasureString("REC.", XFont).Width * 15 / 129.17118 Then
            ' Row height is 1.1 times the measured text height. RowHeight applies to the whole
            ' row, so each later column sets it again and the value from the last column written
            ' is the one that stays.
            oXL.Range(Range1).RowHeight = g.MeasureString("REC.", XFont).Height * 1.1
            oXL.Range(Range1).Value = "REC."
        Else
            If FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Rec."
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.1
                oXL.Range(Range1).Value = "#"
            End If
        End If

' Options 0 to 3 and 10 fill only the NBRATLE captions used for column B. Options 4 to 9 also fill
' NBRBTLE for column C. When no option is checked, both sets keep whatever values they already
' held.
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

    NBRBTLE1 = "工廠編號"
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
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column B tries the full caption, then the medium one, and falls back to the short one
        ' without a fit test.
        If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.1
            oXL.Range(Range1).Value = NBRATLE1
        Else
            ' Only this second test adds EaMLen to the column's width value, so the medium caption
            ' can be accepted where it would not fit within FldChr2 alone.
            If FldChr2 + EaMLen >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.1
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.1
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is written only for options 4 to 9 or when no option is checked. The options
        ' that leave NBRBTLE unset are exactly the ones that skip this column.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.1
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                If FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.1
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.1
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        End If

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The description caption steps down from "DESCRIPTION" to "Description", then to
        ' "Describe".
        If FldChr4 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.1
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            If FldChr4 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Describe"
            End If
        End If

        ' The quantity caption spans E and F. The two width values are added for the fit test, and
        ' the caption goes into E, the top-left cell of the merged area.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right border goes on F, the right edge of the merged pair, while the top and bottom
        ' borders cover both cells.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr5 + FldChr6 >= g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.1
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            If FldChr5 + FldChr6 >= g.MeasureString("Quantity", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Quantity"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Qt'y", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Qt'y"
            End If
        End If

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
        ' The first test measures "U/PRICE" and, if it passes, writes "U/price". Later tests try
        ' "Price", "Prc", "U/Price" and "PRICE" in turn, and "Price" is written if none passes.
        ' With FldChr7 = 6 and FldChr8 = 5, the sum 11 is compared with each scaled width in that
        ' order.
        If FldChr7 + FldChr8 >= g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/price", XFont).Height * 1.1
            oXL.Range(Range1).Value = "U/price"
        Else
            If FldChr7 + FldChr8 >= g.MeasureString("Price", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Price"
            Else
                If FldChr7 + FldChr8 >= g.MeasureString("Prc", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Prc", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "Prc"
                Else
                    If FldChr7 + FldChr8 >= g.MeasureString("U/Price", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.1
                        oXL.Range(Range1).Value = "U/Price"
                    Else
                        If FldChr7 + FldChr8 >= g.MeasureString("PRICE", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 1.1
                            oXL.Range(Range1).Value = "PRICE"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.1
                            oXL.Range(Range1).Value = "Price"
                        End If
                    End If
                End If
            End If
        End If

        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' This right edge uses line style 9, the code used for the top and bottom edges, where the
        ' other columns' right edges use 3.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The captions tried are "SUB TOTAL", "Sub Total", "S/Total" and "Sub". "Sub" is written
        ' even when none of them fits FldChr9 + FldChr10.
        If FldChr9 + FldChr10 >= g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * 1.1
            oXL.Range(Range1).Value = "SUB TOTAL"
        Else
            If FldChr9 + FldChr10 >= g.MeasureString("Sub Total", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Sub Total", XFont).Height * 1.1
                oXL.Range(Range1).Value = "Sub Total"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("S/Total", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "S/Total"
                Else
                    If FldChr9 + FldChr10 >= g.MeasureString("Sub", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Sub", XFont).Height * 1.1
                        oXL.Range(Range1).Value = "Sub"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Sub", XFont).Height * 1.1
                        oXL.Range(Range1).Value = "Sub"
                    End If
                End If
            End If
        End If

        ' PAGEREST is reduced by 1.1 times the height of a combined caption string, the same
        ' factor used for the row height. The remaining page space therefore follows the row just
        ' added; for example, a measured height of 20 takes 22 off.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.1
    End Sub
End Class
