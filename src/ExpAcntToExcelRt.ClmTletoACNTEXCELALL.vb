' Writes a two-row page heading onto the Excel sheet held in oXL. The first row is a bold,
' underlined title with a page number, and the second is a bordered column-header row running from
' A through the merged K–L pair. Both rows are placed by advancing the shared RowTrn counter, so
' the caller must leave RowTrn on the last row already used. Text is measured with the shared
' Graphics object g and the current XFont. Those measurements set row heights and decide between
' padded and unpadded header labels against the column widths FldChr1 to FldChr12. The shared
' PAGEREST budget is reduced by each row's height so later code can tell when a page is full.
Imports System.Data.SqlClient

Imports ADODB
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Example: with RowTrn at 10 on entry, the title goes on row 11 and the headers on row 12.
    ''' RowTrn is left at 12, so rows written after this call start below the headers.
    ''' </summary>
    Public Sub ClmTletoACNTEXCELALL()
        '抬頭設定
        If ProSinMdl01.Para <> "CMB" Then
            ' The title holds the order number PPINO, trimmed of surrounding blanks, and the batch
            ' number ExpTableStru.PKTRN. When ProSinMdl01.Para equals "CMB", the same title gets
            ' the "[合批]" suffix; for any other value it is left off.
            PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表"
        Else
            PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & ExpTableStru.PKTRN & " 批船貨款明細表" & "[合批]"
        End If
        ' This 17-point measuring font must match the Font.Size of 17 set on the title cell below,
        ' or the computed row height will not fit the text Excel draws.
        XFont = New System.Drawing.Font("標楷體", 17)
        RowTrn += 1

        '第1行
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' The title spans A to J, and K and L on the same row are kept for the page number.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 17
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Font.Underline = True
        ' Row height is the measured text height times 15/15.2851, then times 1.5. For example, a
        ' measured height of 15.2851 gives 15 × 1.5 = 22.5.
        oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height() * 15 / 15.2851 * 1.5)
        oXL.Range(Range1).Value = PIQTTLE

        XFont = New System.Drawing.Font("標楷體", 11)
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        ' Pag is written as it stands and this method does not change it, so advancing the page
        ' number is left to the caller.
        oXL.Range(Range1).Value = "第 " & Pag & " 頁"

        ' The page-number step switched XFont to 11 points, so 17 points is restored here. The
        ' title is then measured again with the same font that set its row height.
        XFont = New System.Drawing.Font("標楷體", 17)
        ' Subtracts exactly the height given to the title row, keeping PAGEREST in step with the
        ' space actually used on the page.
        PAGEREST -= (g.MeasureString(PIQTTLE, XFont).Height() * 15 / 15.2851 * 1.5)

        ' Every header cell on the next row uses 11 points, matching the Font.Size set on each
        ' cell.
        XFont = New System.Drawing.Font("標楷體", 11)
        '第2行
        RowTrn += 1
        ' Each header cell below follows the same pattern. It gets centered 11-point text and
        ' border line styles on its edges, then a label chosen by fitting against that column's
        ' FldChr width.
        Range1 = "A" & RowTrn
        '月/日
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Only column A gets a left edge, which closes the header row on the left. Columns B to J
        ' get top, bottom and right edges only.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The measured label width is multiplied by 15/129.17118 and compared with the column
        ' width FldChr1. For example, a measured width of 258.34236 scales to 30, so an FldChr1 of
        ' 32 keeps the padded " 月/日 ", while 28 falls through to the unpadded text.
        If FldChr1 >= g.MeasureString(" 月/日 ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 月/日 ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 月/日 "
        Else
            ' When the padded label does not fit, both branches write the unpadded label, so the
            ' cell is filled whether or not that label fits.
            If FldChr1 >= g.MeasureString("月/日", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("月/日", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "月/日"
            Else
                ' Setting RowHeight on a single cell sets it for the whole row. Each later column
                ' therefore overwrites this height, and the value set for K is the one that
                ' stands.
                oXL.Range(Range1).RowHeight = (g.MeasureString("月/日", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "月/日"
            End If
        End If


        '傳票
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Same two-step fit test as column A, here against FldChr2.
        If FldChr2 >= g.MeasureString(" 傳票 ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 傳票 ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 傳票 "
        Else
            If FldChr2 >= g.MeasureString("傳票", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("傳票", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "傳票"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("傳票", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "傳票"
            End If
        End If


        '付款日
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Fit test for column C against FldChr3, falling back to the unpadded label when the
        ' padded one is too wide.
        If FldChr3 >= g.MeasureString(" 付款日 ", XFont).Width * 15 / 129.17118 Then

            oXL.Range(Range1).RowHeight = (g.MeasureString(" 付款日", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 付款日 "
        Else
            If FldChr3 >= g.MeasureString("付款日", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("付款日", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "付款日"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("付款日", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "付款日"
            End If
        End If

        '訂單號碼
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Fit test for column D against FldChr4, in the same order: padded label first, then
        ' unpadded.
        If FldChr4 >= g.MeasureString(" 訂單號碼 ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 訂單號碼 ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 訂單號碼 "
        Else
            If FldChr4 >= g.MeasureString("訂單號碼", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("訂單號碼", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "訂單號碼"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("訂單號碼", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "訂單號碼"
            End If
        End If

        '工廠
        Range1 = "E" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Fit test for column E against FldChr5.
        If FldChr5 >= g.MeasureString(" 工廠 ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 工廠 ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 工廠 "
        Else
            If FldChr5 >= g.MeasureString("工廠", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("工廠", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "工廠"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("工廠", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "工廠"
            End If
        End If

        '出庫存
        Range1 = "F" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Fit test for column F against FldChr6.
        If FldChr6 >= g.MeasureString(" 出庫存 ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 出庫存 ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 出庫存 "
        Else
            If FldChr6 >= g.MeasureString("出庫存", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("出庫存", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "出庫存"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("出庫存", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "出庫存"
            End If
        End If

        '進貨
        Range1 = "G" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Columns G, H and J try three widths in turn: two spaces on each side, then one space,
        ' then none, so wider columns get more padding. Example: if FldChr7 fits " 進貨 " but not "
        ' 進貨  ", the one-space form is written.
        If FldChr7 >= g.MeasureString("  進貨  ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  進貨  ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = "  進貨  "
        Else
            If FldChr7 >= g.MeasureString(" 進貨 ", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 進貨 ", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = " 進貨 "
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("進貨", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "進貨"
            End If
        End If

        '入庫存
        Range1 = "H" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Three-tier fit for column H against FldChr8, in the same order as G.
        If FldChr8 >= g.MeasureString("  入庫存  ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  入庫存  ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = "  入庫存  "
        Else
            If FldChr8 >= g.MeasureString(" 入庫存 ", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 入庫存 ", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = " 入庫存 "
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("入庫存", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "入庫存"
            End If
        End If

        '營業稅
        Range1 = "I" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr9 >= g.MeasureString(" 營業稅 ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(" 營業稅 ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = " 營業稅 "
        Else
            If FldChr9 >= g.MeasureString("營業稅", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("營業稅", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "營業稅"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("營業稅", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "營業稅"
            End If
        End If

        '小計
        Range1 = "J" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Three-tier fit for column J against FldChr10, in the same order as G and H.
        If FldChr10 >= g.MeasureString("  小計  ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  小計  ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = "  小計  "
        Else
            If FldChr10 >= g.MeasureString(" 小計 ", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 小計 ", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = " 小計 "
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("小計", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "小計"
            End If
        End If

        '發票
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        ' K and L are merged as in the title row, so this header spans both columns.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge is set on L, the outer edge of the merged pair, with style 9. The other
        ' header columns use style 3 for their right edges.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Because this header spans K and L, the available width is the sum FldChr11 + FldChr12.
        ' For example, 14 + 16 = 30 is compared with the scaled width of "  發 票  ".
        If (FldChr11 + FldChr12) >= g.MeasureString("  發 票  ", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("  發 票  ", XFont).Height() * 15 / 15.2851 * 1.6)
            oXL.Range(Range1).Value = "  發 票  "
        Else
            If (FldChr11 + FldChr12) >= g.MeasureString(" 發 票 ", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(" 發 票 ", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = " 發 票 "
            Else
                ' Like G, H and J, this falls back to the label with no spaces when neither padded
                ' form fits.
                oXL.Range(Range1).RowHeight = (g.MeasureString("發票", XFont).Height() * 15 / 15.2851 * 1.6)
                oXL.Range(Range1).Value = "發票"
            End If
        End If
        ' Reduces PAGEREST for the header row using the 11-point height of "第幾副報單筆號", times
        ' 15/15.2851 and 1.6. These are the same factors used for the header cell heights above.
        PAGEREST -= (g.MeasureString("第幾副報單筆號", XFont).Height() * 15 / 15.2851 * 1.6)

    End Sub
End Class
