' Writes one row of column titles into the worksheet held in oXL, on the row after RowTrn, and
' charges that row's height against PAGEREST. For each column it measures candidate titles in the
' 標楷體 font at FONTSZ and scales each width by 15 / 129.17118. It keeps the first candidate that
' fits the column's allowance in FldChr1 to FldChr10, and writes the last candidate untested when
' none fits. The OptNbr controls choose which number titles go into columns B and C, and whether C
' is written at all. RowTrn, FONTSZ, the FldChr fields and oXL must be set before the call, and
' RowTrn is left on the title row.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

#Region "ExcelClmTle -- Excel 欄位標題"
    ''' <summary>
    ''' Each column repeats the same steps: format the first cell, draw borders, pick a title by
    ''' width, then set the row height from a measured height. RowHeight applies to the whole row,
    ''' so each branch overwrites the one before, and the height that stays is the one set for
    ''' columns I:J.
    ''' </summary>
    Sub ExcelClmTle()
        ' XFont is rebuilt on every call so the measurements follow the current FONTSZ. The
        ' previous font is disposed before it is replaced.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New System.Drawing.Font("標楷體", FONTSZ)
        ' RowTrn is advanced before use, so on entry it must hold the last row already written.
        RowTrn += 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體" '設定字型
        oXL.Range(Range1).Font.Size = FONTSZ '文字大小
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
        ' Only column A gets a left edge; later columns draw right, top and bottom edges and rely
        ' on the previous column's right edge for the line between them.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Widths are scaled before being compared with the allowance. For example, a measured
        ' width of 86.114 gives 86.114 × 15 / 129.17118 ≈ 10.0, so a FldChr1 of 10 or more keeps
        ' "序號".
        If FldChr1 >= g.MeasureString("序號", XFont).Width * 15.0F / 129.17118 Then
            ' Row height is the measured text height scaled by 15 / 19.627 and padded by 1.6. A
            ' measured height of 19.627 gives 15 × 1.6 = 24.
            oXL.Range(Range1).RowHeight = g.MeasureString("序號", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "序號"
        ElseIf FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "Rec."
        Else
            ' "#" is written without a width test when even "Rec." does not fit, and the row is
            ' still sized from "Rec".
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "#"
        End If
        ' Only the first checked option in this chain sets the titles; if none is checked,
        ' NBRATLE1-3 and NBRBTLE1-3 keep the values they held from an earlier call. OptNbr0 to
        ' OptNbr4 and OptNbr10 set only the A titles, which feed column B. OptNbr5 to OptNbr9 also
        ' set the B titles, which feed column C.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "本廠編號"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "他廠編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "生產編號"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "美佳編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "他廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "生產編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "原廠編號"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "客戶編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "生產編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "客戶編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        ' Column B copies column A's formatting without the left edge, and takes its title from
        ' the NBRATLE values chosen above.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體" '設定字型
        oXL.Range(Range1).Font.Size = FONTSZ '文字大小
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The NBRATLE candidates are tried in order: Chinese title, then the long English form,
        ' then the short one.
        If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr2 + EaMLen >= g.MeasureString(NBRATLE2, XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = NBRATLE2
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = NBRATLE3
        End If
        ' Column C is written only when none of OptNbr0 to OptNbr4 or OptNbr10 is checked.
        ' Otherwise column C is left untouched on this row.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體" '設定字型
            oXL.Range(Range1).Font.Size = FONTSZ '文字大小
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' All three tests here compare against FldChr3 alone, with no extra allowance.
            If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15.0F / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 15.0F / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15.0F / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 15.0F / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRBTLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 15.0F / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRBTLE3
            End If
        End If
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體" '設定字型
        oXL.Range(Range1).Font.Size = FONTSZ '文字大小
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column D falls back from "產品說明" to "Description", and then to "Describe", which is
        ' written without a width test.
        If FldChr4 >= g.MeasureString("產品說明", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("產品說明", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "產品說明"
        ElseIf FldChr4 >= g.MeasureString("Description", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "Description"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "Describe"
        End If
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        ' E:F is merged before formatting, so value, font and alignment go to E, the merged area's
        ' first cell. The right edge is drawn on F, and the top and bottom edges run across both
        ' cells.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體" '設定字型
        oXL.Range(Range1).Font.Size = FONTSZ '文字大小
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The merged column's allowance is FldChr5 + FldChr6. The cell receives one of three
        ' spacings of the Chinese title. The first branch takes its height from "QUANTITY" and the
        ' second from "數  量".
        If FldChr5 + FldChr6 >= g.MeasureString("數    量", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "數    量"
        ElseIf FldChr5 + FldChr6 >= g.MeasureString("Quantity", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("數  量", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "數  量"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "數量"
        End If
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體" '設定字型
        oXL.Range(Range1).Font.Size = FONTSZ '文字大小
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Six candidates are tried against FldChr7 + FldChr8, running from the widest spacing of
        ' 單價 down to the Latin forms. "Price" is written when none of them fits.
        If FldChr7 + FldChr8 >= g.MeasureString("單    價", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單    價", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "單    價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("單  價", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單  價", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "單  價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("單價", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單價", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "單價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("U/Price", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "U/Price"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("PRICE", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "PRICE"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "Price"
        End If
        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體" '設定字型
        oXL.Range(Range1).Font.Size = FONTSZ '文字大小
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3     '置中對齊
        ' The right edge of I:J uses the same style number as the top and bottom edges, not the
        ' one used on the right of the earlier columns.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The allowance is FldChr9 + FldChr10. After four spacings of 材積 are tried, the test
        ' against "TOTAL" decides between "MEA" and the lower-case "mea".
        If FldChr9 + FldChr10 >= g.MeasureString("材    積", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("材    積", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "材    積"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("材  積", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("材  積", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "材  積"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("材 積", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("材 積", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "材 積"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("材積", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("材積", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "材積"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("TOTAL", XFont).Width * 15.0F / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("MEA", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "MEA"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("mea", XFont).Height * 15.0F / 19.627 * 1.6
            oXL.Range(Range1).Value = "mea"
        End If
        ' PAGEREST is reduced by one row height computed with the same formula from a fixed
        ' string, not by the height actually left on the row. So the deduction does not depend on
        ' which titles were chosen; a measured height of 19.627 deducts 24.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 15.0F / 19.627 * 1.6
    End Sub
#End Region

End Class
