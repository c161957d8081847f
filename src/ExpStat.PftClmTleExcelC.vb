' Writes one header row of column titles into columns A to S of the sheet reached through oXL,
' then takes that row's height off PAGEREST. Every cell gets the same font, size, centring,
' borders and a height computed from a measured string. The routine works through shared class
' state: RowTrn moves down one row and stays on the header row, XFont is replaced, and Range1 is
' reused as the address of each cell. FONTSZ and oXL must already be set before it runs.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpStat
    Inherits Form

    ''' <summary>
    ''' Each column block does the same thing in the same order: build the address, format the cell,
    ''' set the row height, then write the title. XFont has to be rebuilt before the first block
    ''' because every height calculation here measures text with it.
    ''' </summary>
    Sub PftClmTleExcelC()
        ' A Font holds an unmanaged GDI handle, so the previous one is disposed before the field
        ' is replaced. Without this, each call would leave one font undisposed.
        If XFont IsNot Nothing Then XFont.Dispose()
        ' The measuring font is named 標楷體 at size FONTSZ, while the cells are given Times New
        ' Roman at the same size. Heights therefore come from a different face than the text shown
        ' in the cells.
        XFont = New Font("標楷體", FONTSZ)
        '把標題一口氣出完....
        RowTrn = RowTrn + 1
        ' This builds an A1-style address from the column letter and the current row, for example
        ' "A5" when RowTrn is 5. The same Range1 field is reused for every column that follows.
        Range1 = "A" & CStr(RowTrn)
        ' Horizontal and vertical alignment are set with the same raw number, 3, and every column
        ' repeats both settings.
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        ' Each cell gets style 3 on its right edge and style 9 on the other edges it sets.
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Height is the measured text height divided by 19.627 and multiplied by 1.6. For example,
        ' a measured height of 39.254 gives 39.254 / 19.627 = 2, and 2 * 1.6 = 3.2.
        oXL(Range1).RowHeight = g.MeasureString("OEM NO.", XFont).Height / 19.627 * 1.6
        ' The title is written after the formatting, so it appears with the font and alignment
        ' already in place.
        oXL(Range1).Value = "OEM No."
        ' Unlike column A, no left edge is set here, so the line on this cell's left side is only
        ' what was set for column A's right edge.
        Range1 = "B" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' RowHeight belongs to the whole row, not to one cell. Each column's assignment replaces
        ' the one before, so the height left at the end is the one set for column S.
        oXL(Range1).RowHeight = g.MeasureString("P / I", XFont).Height / 19.627 * 1.6
        ' The spaces around the text are kept as written, so the cell value is five characters
        ' long.
        oXL(Range1).Value = " P/I "
        ' Column C also sets no left edge, the same as column B. From column D on, every block
        ' sets all four edges again.
        Range1 = "C" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The string that is measured only feeds the row height; it is not the text placed in the
        ' cell. Here "CUSTOMER" is measured while "CUST" is written.
        oXL(Range1).RowHeight = g.MeasureString("CUSTOMER", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "CUST"
        ' Column D's left edge is set after column C's right edge, on the border the two cells
        ' share.
        Range1 = "D" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("CUST No.", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "CUST No."
        Range1 = "E" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' "DESP" is measured but "Description" is written, so the height does not depend on the
        ' written title.
        oXL(Range1).RowHeight = g.MeasureString("DESP", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Description"
        Range1 = "F" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("QTY", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "QTY"
        Range1 = "G" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("UNIT", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "UNIT"
        Range1 = "H" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height / 19.627 * 1.6
        ' This title names a currency in its own text; the cell is given no number format.
        oXL(Range1).Value = "Price-US$"
        Range1 = "I" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("MAKER", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Maker"
        Range1 = "J" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("MAKENBR", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Maker No."
        Range1 = "K" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("FOR", XFont).Height / 19.627 * 1.6
        ' Like column H, the currency appears only as part of the title string.
        oXL(Range1).Value = "FOR-NT$"
        Range1 = "L" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("Pqty", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Qty-Ctn"
        Range1 = "M" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The measured string and the written title differ only in letter case.
        oXL(Range1).RowHeight = g.MeasureString("Cft-CTN", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Cft-Ctn"
        Range1 = "N" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("NW-CTN", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Nw-Ctn"
        Range1 = "O" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("GW-CTN", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "Gw-Ctn"
        Range1 = "P" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("BRAND", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "BRAND"
        Range1 = "Q" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Columns Q and R measure and write the same strings, so their height and their title come
        ' from one text.
        oXL(Range1).RowHeight = g.MeasureString("MODELA", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "MODELA"
        Range1 = "R" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL(Range1).RowHeight = g.MeasureString("MODELB", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "MODELB"
        Range1 = "S" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' This is the last column. Its height is the one the row keeps, because it is the final
        ' RowHeight assignment in the routine.
        oXL(Range1).RowHeight = g.MeasureString("YEA", XFont).Height / 19.627 * 1.6
        oXL(Range1).Value = "YEAR"
        ' PAGEREST is reduced by the same formula used for the cell heights, so this header row is
        ' counted against the space left on the page. The string measured here is used only to get
        ' that height.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height / 19.627 * 1.6  '張尾保留, 處理單頭須要空的行數
    End Sub

End Class
