' Writes a two-row page header into the worksheet behind oXL and updates shared layout state. The
' first row holds a merged, bold, underlined title across A–J and a page label in merged K–L. The
' second row is a bordered row of eleven column captions in A through J and the merged K–L pair.
' Each row moves RowTrn forward by one and subtracts that row's estimated height from PAGEREST.
' Before calling, RowTrn, Pag, PAGEREST, the FldChr widths, PPINO and the Graphics object g must
' be set, because every caption choice and row height is measured through g with XFont.
Imports Microsoft.Office.Interop
Partial Public Class ExpAcntToExcel
    Inherits Form

    ''' <summary>
    ''' Builds the title from the trimmed PPINO and ExpTableStru.PKTRN. After the call, RowTrn
    ''' points at the caption row, so the caller's next data row is RowTrn + 1.
    ''' </summary>
    Public Sub ClmTletoACNTEXCELALL()
        ' Only the exact value "CMB" selects the title with the bracketed suffix. Every other
        ' value of ProSinMdl01.Para gets the plain title.
        If ProSinMdl01.Para <> "CMB" Then
            PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表"
        Else
            PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表[合批]"
        End If
        ' XFont mirrors the font name and size applied to the Excel cell below, so the GDI+
        ' measurement matches what the sheet displays.
        XFont = New Font("標楷體", 17)
        ' RowTrn is incremented before writing, so it names the row just written rather than the
        ' next free row.
        RowTrn = RowTrn + 1
        Range1 = "A" & CStr(RowTrn)
        Range2 = "J" & CStr(RowTrn)
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 17
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Font.Underline = True
        ' The row height is the measured title height scaled by 15/15.2851 and padded by 1.5. For
        ' example, a measured height of 30 gives 30 × 0.98135 × 1.5 ≈ 44.16.
        oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height * 15 / 15.2851 * 1.5
        oXL.Range(Range1).Value = PIQTTLE
        XFont = New Font("標楷體", 11)
        Range1 = "K" & CStr(RowTrn)
        Range2 = "L" & CStr(RowTrn)
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        ' Pag is only read here. Advancing it between pages is left to the caller.
        oXL.Range(Range1).Value = "第 " & CStr(Pag) & " 頁"
        XFont = New Font("標楷體", 17)

        ' PAGEREST loses exactly the height given to the title row, so its remaining budget tracks
        ' the rows actually written.
        PAGEREST = PAGEREST - (g.MeasureString(PIQTTLE, XFont).Height * 15 / 15.2851 * 1.5)
        ' All captions and the final PAGEREST deduction are measured at 11 points, matching the
        ' Font.Size set on each caption cell.
        XFont = New Font("標楷體", 11)

        RowTrn = RowTrn + 1

        Range1 = "A" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        ' Each caption cell gets line style 3 on its right edge and 9 on its top and bottom. Only
        ' column A also sets its left edge. The left edges of B onward are formed by the right
        ' border of the cell before them.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' FldChr1 is compared with the caption's measured width scaled by 15/129.17118. If the
        ' column is wide enough, the space-padded caption is written; otherwise the unpadded one
        ' is. For example, a padded width of 70 gives a threshold of 70 × 15 / 129.17118 ≈ 8.13,
        ' so FldChr1 = 9 picks " 月/日 " and FldChr1 = 8 falls through.
        If FldChr1 >= (g.MeasureString(" 月/日 ", XFont).Width * 15 / 129.17118) Then
            ' RowHeight applies to the whole sheet row, so each caption cell overwrites the height
            ' set by the previous one. The value written last, in K–L, is the one that stays.
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 月/日 ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 月/日 "
        Else
            If FldChr1 >= (g.MeasureString("月/日", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("月/日", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "月/日"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("月/日", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "月/日"
            End If
        End If

        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column B follows the same pattern as A, using FldChr2 as its width. The right, top and
        ' bottom borders are set, but the left edge is not.
        If FldChr2 >= (g.MeasureString(" 傳票 ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 傳票 ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 傳票 "
        Else
            If FldChr2 >= (g.MeasureString("傳票", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("傳票", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "傳票"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("傳票", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "傳票"
            End If
        End If
        Range1 = "C" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column C compares FldChr3 with the padded width, then writes either the padded or the
        ' plain caption.
        If FldChr3 >= (g.MeasureString(" 付款日 ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 付款日", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 付款日 "
        Else
            If FldChr3 >= (g.MeasureString("付款日", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("付款日", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "付款日"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("付款日", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "付款日"
            End If
        End If
        Range1 = "D" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column D uses FldChr4, with the same two-way choice between padded and plain text.
        If FldChr4 >= (g.MeasureString(" 訂單號碼 ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 訂單號碼 ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 訂單號碼 "
        Else
            If FldChr4 >= (g.MeasureString("訂單號碼", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("訂單號碼", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "訂單號碼"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("訂單號碼", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "訂單號碼"
            End If
        End If
        Range1 = "E" & CStr(RowTrn)
        ' From column E on, each single cell is passed to Merge before formatting. The borders and
        ' the caption test still follow the pattern of the earlier columns.
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr5 >= (g.MeasureString(" 工廠 ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 工廠 ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 工廠 "
        Else
            If FldChr5 >= (g.MeasureString("工廠", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("工廠", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "工廠"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("工廠", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "工廠"
            End If
        End If
        Range1 = "F" & CStr(RowTrn)
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column F uses FldChr6 against the same scaled-width threshold.
        If FldChr6 >= (g.MeasureString(" 出庫存 ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 出庫存 ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 出庫存 "
        Else
            If FldChr6 >= (g.MeasureString("出庫存", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("出庫存", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "出庫存"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("出庫存", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "出庫存"
            End If
        End If
        Range1 = "G" & CStr(RowTrn)
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column G has three tiers instead of two: two spaces per side, one space per side, then
        ' no padding. The widest caption that fits FldChr7 is chosen.
        If FldChr7 >= (g.MeasureString("  進貨  ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  進貨  ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = "  進貨  "
        Else
            If FldChr7 >= (g.MeasureString(" 進貨 ", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 進貨 ", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = " 進貨 "
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("進貨", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "進貨"
            End If
        End If
        Range1 = "H" & CStr(RowTrn)
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column H uses the same three-tier padding choice, driven by FldChr8.
        If FldChr8 >= (g.MeasureString("  入庫存  ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  入庫存  ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = "  入庫存  "
        Else
            If FldChr8 >= (g.MeasureString(" 入庫存 ", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 入庫存 ", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = " 入庫存 "
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("入庫存", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "入庫存"
            End If
        End If
        Range1 = "I" & CStr(RowTrn)
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr9 >= (g.MeasureString(" 營業稅 ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 營業稅 ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = " 營業稅 "
        Else
            If FldChr9 >= (g.MeasureString("營業稅", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("營業稅", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "營業稅"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("營業稅", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "營業稅"
            End If
        End If
        Range1 = "J" & CStr(RowTrn)
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column J uses the three-tier padding choice with FldChr10. Its right edge is the one the
        ' K–L block sits against.
        If FldChr10 >= (g.MeasureString("  小計  ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  小計  ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = "  小計  "
        Else
            If FldChr10 >= (g.MeasureString(" 小計 ", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 小計 ", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = " 小計 "
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("小計", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "小計"
            End If
        End If
        Range1 = "K" & CStr(RowTrn)
        Range2 = "L" & CStr(RowTrn)
        ' K and L are merged into one caption cell, so the formatting is applied through the
        ' top-left address held in Range1.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '垂直對齊
        ' The right border goes only on L, the outer edge of the merged block, with style 9. Top
        ' and bottom span both cells, so the whole block is framed the same way as the other
        ' captions.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The caption spans two columns, so the available width is FldChr11 + FldChr12 rather than
        ' a single field width.
        If FldChr11 + FldChr12 >= (g.MeasureString("  發 票  ", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  發 票  ", XFont).Height * 15 / 15.2851) * 1.6
            oXL.Range(Range1).Value = "  發 票  "
        Else
            If FldChr11 + FldChr12 >= (g.MeasureString(" 發 票 ", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 發 票 ", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = " 發 票 "
            Else
                ' If neither padded form fits, the caption falls back to the unspaced text.
                oXL.Range(Range1).RowHeight = (g.MeasureString("發票", XFont).Height * 15 / 15.2851) * 1.6
                oXL.Range(Range1).Value = "發票"
            End If
        End If

        ' The deduction uses a fixed sample string measured at the same 11-point font with the
        ' same 1.6 factor as the caption heights. This keeps the PAGEREST reduction independent of
        ' which caption variants were chosen above.
        PAGEREST = PAGEREST - (g.MeasureString("第幾副報單筆號", XFont).Height * 15 / 15.2851) * 1.6
    End Sub


End Class
