' Writes one column-heading row into an Excel sheet through oXL, picking for each column the
' longest heading text whose measured width fits that column's FldChr width, and giving every
' heading cell the same font, centring and borders. ClmTle reads shared form state (RowTrn,
' FONTSZ, the FldChr widths, EaMLen, the OptNbr radio buttons and the Graphics object g). It
' writes back RowTrn, the NBRATLE and NBRBTLE label sets and PAGEREST. RowTrn is advanced before
' anything is written, so the heading goes on the row after the last one used. The heading height
' is taken from PAGEREST at the end, so later output sees the reduced room left on the page.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel

Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Sub ClmTle()
        ' The measuring font uses the same face and FONTSZ as the cells below, so GDI widths and
        ' heights follow the size of the text actually written to the sheet.
        XFont = New System.Drawing.Font("標楷體", FONTSZ)
        ' Must run before any Range1 is built, because every cell address in this method is a
        ' column letter joined to RowTrn.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' The same block of alignment, font and border settings is repeated for each heading cell,
        ' so a style change has to be made in every column block.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge gets line style 3 and the other edges get 9, which sets column dividers
        ' apart from the top and bottom rules.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Each column tries its labels from widest to narrowest and keeps the first one that fits.
        ' For example, if "序號" measures 30 pixels, the threshold is 30 * 15 / 129.17118 ≈ 3.48. A
        ' FldChr1 of 4 then shows 序號, while 3 falls through to the next test.
        If FldChr1 >= g.MeasureString("序號", XFont).Width * 15 / 129.17118 Then
            ' RowHeight applies to the whole sheet row, so each later column block overwrites it,
            ' and the height set in the I:J block is the one that remains.
            oXL.Range(Range1).RowHeight = g.MeasureString("序號", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "序號"
        ElseIf FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "Rec."
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "#"
        End If
        ' Chooses three label variants, from widest to narrowest, for the number column B. OptNbr4
        ' to OptNbr9 also fill a second set for column C. If no option is checked, the label
        ' variables keep the values from the previous call.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "工廠編號"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Make No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
        ElseIf OptNbr10.Checked = True Then
            ' With empty labels, the first width test below compares FldChr2 with a measured width
            ' of 0, so any non-negative FldChr2 writes an empty heading into B.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            ' NBRBTLE1 to NBRBTLE3 are assigned only in the OptNbr4 to OptNbr9 branches, which are
            ' the options under which column C is written below.
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "分件編號"
            NBRATLE2 = "MAT. NUMBER"
            NBRATLE3 = "Mat. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Make No."
        End If
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column B has no left border here, because column A's right edge already draws that line.
        If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Width * 15 / 19.627 * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr2 + EaMLen >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Width * 15 / 19.627 * 1.6
            oXL.Range(Range1).Value = NBRATLE2
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Width * 15 / 19.627 * 1.6
            oXL.Range(Range1).Value = NBRATLE3
        End If
        ' Column C is filled only when none of the single-number options (OptNbr0 to OptNbr3,
        ' OptNbr10) is checked. Otherwise C is left untouched on this row.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Width * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Width * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRBTLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Width * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRBTLE3
            End If
        End If
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The D heading follows the same three-tier fallback. The width tests use the English
        ' words, and the widest tier writes the Chinese text.
        If FldChr4 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("產品說明", XFont).Width * 15 / 19.627 * 1.6
            oXL.Range(Range1).Value = "產品說明"
        ElseIf FldChr4 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Width * 15 / 19.627 * 1.6
            oXL.Range(Range1).Value = "Description"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Width * 15 / 19.627 * 1.6
            oXL.Range(Range1).Value = "Describe"
        End If
        ' Columns E:F, G:H and I:J are each merged into one heading cell. Font and alignment are
        ' set through the merged block's first cell.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right border is set on Range2 because the merged block's right edge belongs to its
        ' second column.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The merged cell spans two data columns, so their widths are added before comparing. For
        ' example, FldChr5 = 3 and FldChr6 = 2 give 5 units against the scaled width of "數    量".
        If FldChr5 + FldChr6 >= g.MeasureString("數    量", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "數    量"
        ElseIf FldChr5 + FldChr6 >= g.MeasureString("Quantity", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("數  量", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "數  量"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "數量"
        End If
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The price heading has six tiers: three spaced Chinese forms and then three English
        ' forms. A narrower column keeps dropping down to a shorter or less padded label.
        If FldChr7 + FldChr8 >= g.MeasureString("單    價", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單    價", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "單    價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("單  價", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單  價", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "單  價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("單價", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單價", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "單價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("U/Price", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "U/Price"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("PRICE", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "PRICE"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "Price"
        End If
        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' This last heading block uses style 9 on its right edge instead of the style 3 divider
        ' used on the other columns.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The subtotal tiers cut the padding step by step from four spaces to none before
        ' switching to the English "TOTAL" and then "Total".
        If FldChr9 + FldChr10 >= g.MeasureString("小    計", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小    計", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "小    計"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("小  計", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小  計", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "小  計"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("小 計", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小 計", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "小 計"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("小計", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小計", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "小計"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "TOTAL"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height / 19.627 * 1.6
            oXL.Range(Range1).Value = "Total"
        End If
        ' PAGEREST loses one heading-row height, measured from a fixed sample string, whichever
        ' labels were chosen, so the page-space count stays in the same units as the RowHeight
        ' values set above.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height / 19.627 * 1.6
    End Sub
End Class
