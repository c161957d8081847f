' Writes a two-row page header into the Excel worksheet reached through the shared oXL object. The
' first row is a bold, underlined title merged across A–J, with a page-number cell merged across
' K–L. The second row holds the column captions. Each column picks the widest caption whose
' measured width, taken with the GDI+ graphics object g, fits that column's FldChr width; merged
' columns add their two widths. The shared row cursor RowTrn moves forward once per row, and the
' remaining page space PAGEREST is reduced by each row's height, so later rows can tell when a
' page is full.
Imports System.Data.OleDb
Imports ADODB
Imports Microsoft
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlFileFormat


Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects RowTrn to hold the last row already written, because each header row is placed at
    ''' RowTrn + 1. Para, PPINO, PKTRN, Pag, CaseType and FldChr1 through FldChr10 must be set
    ''' before the call, and oXL and g must be usable.
    ''' </summary>
    Sub ClmTle()

        ' The two titles differ only by the bracketed suffix added when Para is "CMB". PPINO is
        ' trimmed and PKTRN is inserted as it stands.
        If Para <> "CMB" Then PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表" Else PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表[合批]"
        ' XFont is used only to measure text with g. The Excel cell font is set separately to the
        ' same face and size, so the measured size matches what the cell shows.
        XFont = New System.Drawing.Font("標楷體", 17)
        ' The title goes on the row after the caller's last row, and RowTrn stays on that row
        ' until the caption row below advances it.
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 17
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Font.Underline = True
        ' The height comes from the measured text height, scaled by 15/15.2851 and then by 1.5.
        ' For example, a measured height of 30.57 gives 30.57 × 15 / 15.2851 ≈ 30.0, and × 1.5 =
        ' 45.0.
        oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height * 15 / 15.2851 * 1.5
        oXL.Range(Range1).Value = PIQTTLE
        ' The amount taken from PAGEREST uses the same expression as the row height above. If one
        ' of them changes, the other must change with it, or the page-space tracking drifts away
        ' from the real sheet.
        PAGEREST -= g.MeasureString(PIQTTLE, XFont).Height * 15 / 15.2851 * 1.5

        XFont = New System.Drawing.Font("標楷體", 11)
        ' The page-number cell sits on the title row, so RowTrn is not advanced and PAGEREST is
        ' not reduced again. XFont is replaced here but is not used to measure anything in this
        ' block.
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        ' Pag is only read here. Moving on to the next page number is left to the caller.
        oXL.Range(Range1).Value = "第 " & Pag & " 頁"

        XFont = New System.Drawing.Font("標楷體", 11)
        ' The caption row follows directly under the title row, and every caption from column A to
        ' K–L uses this same row number.
        RowTrn += 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column A is the only caption cell that gets a left border, because it is the leftmost
        ' cell. Later cells set only their right, top and bottom edges, so each cell's left edge
        ' is drawn by its neighbour's right border.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9

        ' The captions are tried from widest to narrowest. A caption's width is scaled by
        ' 15/129.17118 before it is compared with FldChr1. For example, a width of 258.34 scales
        ' to 30.0, so that caption is used only when FldChr1 is at least 30. The last option is
        ' written without any test, so a very narrow column still gets a caption.
        If FldChr1 >= g.MeasureString("工  廠", XFont).Width * 15 / 129.17118 Then
            ' Every caption block sets RowHeight on the same row, so the last assignment wins. All
            ' of them use the same font and the 1.6 factor, so single-line captions give about the
            ' same height.
            oXL.Range(Range1).RowHeight = g.MeasureString("工  廠", XFont).Height * 15 / 15.2851 * 1.6
            oXL.Range(Range1).Value = "工  廠"
        Else
            If FldChr1 >= g.MeasureString("工 廠", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("工 廠", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "工 廠"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("工廠", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "工廠"
            End If
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column B follows the same widest-to-narrowest fallback as column A, compared against
        ' FldChr2.
        If FldChr2 >= g.MeasureString("出何單之貨", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("出何單之貨", XFont).Height * 15 / 15.2851 * 1.6
            oXL.Range(Range1).Value = "出何單之貨"
        Else
            If FldChr2 >= g.MeasureString("何單之貨", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("何單之貨", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "何單之貨"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("訂單", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "訂單"
            End If
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Both CaseType branches try the same first two captions. They differ only in the short
        ' caption used when neither of those fits FldChr3.
        If ProSinMdl01.CaseType = "RT" Then
            If FldChr3 >= g.MeasureString("第幾筆", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("第幾筆", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "第幾筆"
            Else
                If FldChr3 >= g.MeasureString("筆號", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "筆號"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("S", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "S"
                End If
            End If
        Else
            If FldChr3 >= g.MeasureString("第幾筆", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("第幾筆", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "第幾筆"
            Else
                If FldChr3 >= g.MeasureString("筆號", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "筆號"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "#"
                End If
            End If
        End If

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The spaced form of the product-code caption is tried first. It is wider than the
        ' unspaced form, so it is chosen only when FldChr4 leaves room for it.
        If FldChr4 >= g.MeasureString("產 品 編 號", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("產 品 編 號", XFont).Height * 15 / 15.2851 * 1.6
            oXL.Range(Range1).Value = "產 品 編 號"
        Else
            If FldChr4 >= g.MeasureString("產品編號", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("產品編號", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "產品編號"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("品號", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "品號"
            End If
        End If

        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        ' E and F are merged, so the fit test compares against the combined width FldChr5 +
        ' FldChr6.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' On a merged cell, the right border is set on Range2, the last column, so it lands on the
        ' outer right edge. Top and bottom borders are applied across both columns.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr5 + FldChr6 >= g.MeasureString("出貨數量", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("出貨數量", XFont).Height * 15 / 15.2851 * 1.6
            oXL.Range(Range1).Value = "出貨數量"
        Else
            If FldChr5 + FldChr6 >= g.MeasureString("出貨量", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("出貨量", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "出貨量"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "數量"
            End If
        End If

        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The unit-price caption narrows by taking out padding spaces, first two, then one, then
        ' none, all tested against the merged G–H width.
        If FldChr7 + FldChr8 >= g.MeasureString("單  價", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單  價", XFont).Height * 15 / 15.2851 * 1.6
            oXL.Range(Range1).Value = "單  價"
        Else
            If FldChr7 + FldChr8 >= g.MeasureString("單 價", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("單 價", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "單 價"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("單價", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "單價"
            End If
        End If

        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The I–J subtotal caption uses the same three-step fallback, tested against FldChr9 +
        ' FldChr10.
        If FldChr9 + FldChr10 >= g.MeasureString("分項小計", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("分項小計", XFont).Height * 15 / 15.2851 * 1.6
            oXL.Range(Range1).Value = "分項小計"
        Else
            If FldChr9 + FldChr10 >= g.MeasureString("小    計", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("小    計", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "小    計"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("小計", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "小計"
            End If
        End If

        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of the last caption cell uses LineStyle 9, the same style as column A's
        ' left edge. Interior column boundaries use style 3.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The caption for the K–L cell depends on CaseType. "RT" gets one family of three captions
        ' and every other value gets another, each narrowing until one fits.
        If ProSinMdl01.CaseType = "RT" Then
            If FldChr9 + FldChr10 >= g.MeasureString("入出庫標記", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("入出庫標記", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "入出庫標記"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("入出庫記", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("入出庫記", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "入出庫記"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("入出庫", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "入出庫"
                End If
            End If
        Else
            If FldChr9 + FldChr10 >= g.MeasureString("副報單筆號", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("副報單筆號", XFont).Height * 15 / 15.2851 * 1.6
                oXL.Range(Range1).Value = "副報單筆號"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("報單筆號", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("報單筆號", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "報單筆號"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("副筆", XFont).Height * 15 / 15.2851 * 1.6
                    oXL.Range(Range1).Value = "副筆"
                End If
            End If
        End If
        ' PAGEREST is reduced once for the whole caption row, using the 1.6 factor that the row
        ' heights above use. A single-line caption in this font has about the same measured height
        ' whatever its text, so measuring a fixed string stands in for whichever caption was
        ' chosen.
        PAGEREST -= g.MeasureString("第幾副報單筆號", XFont).Height * 15 / 15.2851 * 1.6
    End Sub
End Class
