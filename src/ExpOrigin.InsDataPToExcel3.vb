' Writes an eleven-row bordered block into the Excel sheet reached through oXL, starting at row
' RowTrn, filled from form text boxes and fixed labels. Most rows follow the same recipe: merge a
' label area (C:D, or C alone in the last two rows) and a value area (E:W, or D:W at the end),
' then set font and edge borders, size the row and write the text. After each row, RowTrn advances
' by one and PAGEREST shrinks. The first row is the exception and fills only O:W. None of RowTrn,
' PAGEREST, XFont, Range1, Range2, oXL, g or LINH is declared in the method, so oXL, g, RowTrn,
' PAGEREST and LINH must be set before the call, and the updated values remain afterwards.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; all of its work is side effects on the sheet and on
    ''' the form's fields. On entry RowTrn must hold the first row to fill. On return RowTrn has
    ''' grown by 11 (for example 30 becomes 41), and PAGEREST has dropped by 11 × (20 + LINH) /
    ''' 19.627, which is about 11.21 when LINH is 0.
    ''' </summary>
    Public Sub InsDataPToExcel3()
        '無單頭
        '-----------------------20060926
        XFont = New Font("標楷體", 10)

        ' First row: only O to W, 9 columns, is filled, with Text831; the columns to its left on
        ' this row are left untouched. Its continuous bottom edge meets the continuous top edge of
        ' the next row, giving one rule under it.
        Range1 = "O" & RowTrn
        Range2 = "W" & RowTrn
        ' The area is merged first and then only Range1 is formatted. In a merged area Excel shows
        ' the content and font of the top-left cell, so font and value only need to go there.
        ' Borders are set on the whole Range1:Range2 span so they fall on the outer edges of the
        ' merged block.
        oXL.Range(Range1, Range2).Merge()
        ' 1 is Excel's general horizontal alignment: text sits at the left and numbers at the
        ' right.
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Border styles used throughout: -4142 removes the edge, 1 draws a continuous line and 9
        ' draws a double line. Down the block, the left edge in column C and the right edge in
        ' column W are double, forming a double frame on both sides.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        ' RowHeight applies to the whole sheet row, so each later assignment on the same row
        ' replaces the earlier one. The height is 20 / 19.627 plus the height g measures for the
        ' sample text in XFont; the sample only fixes the font's line height, not the cell's
        ' actual text. With a measured height of, say, 14, the row gets about 1.019 + 14 = 15.02.
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Text831.Text is written as it stands, so an empty box leaves the merged area empty.
        oXL.Range(Range1).value = Text831.Text
        ' RowTrn advances after each row because every address is built as a column letter plus
        ' RowTrn, so the next row's cells land on the next sheet row.
        RowTrn = RowTrn + 1
        ' Each row takes (20 + LINH) / 19.627 from PAGEREST. This depends only on LINH, not on the
        ' measured height used for RowHeight above. With LINH = 0 each row costs about 1.019.
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        '貨物,數量,包裝
        Range1 = "C" & RowTrn
        ' Second row: a label area C:D and a value area E:W that is written empty. Both get a
        ' continuous top edge, which closes the frame above the label and value columns. The
        ' continuous edge where C:D meets E:W divides label from value.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "貨物,數量,包裝"
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        ' E to W is 19 columns merged into one value cell, against 2 columns (C and D) for the
        ' label; this split holds down to the ninth row.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Writing an empty string clears any earlier content of the merged value area on this row.
        oXL.Range(Range1).value = ""
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        '項目
        Range1 = "C" & RowTrn
        ' From this third row to the ninth, the top and bottom edges are set to none, so these
        ' rows stack inside the frame with no horizontal rules between them.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = ", 嘜頭及商頁發"
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        ' This value area is set in Times New Roman, but XFont is still 標楷體, so the row height
        ' measured below follows 標楷體.
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The fixed prefix is joined to Text89.Text, so an empty box still leaves "INVOICE NO. "
        ' in the cell.
        oXL.Range(Range1).value = "INVOICE NO. " & Text89.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        '項目
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "票號碼."
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Text818.Text fills the value area beside the second half of the split label started on
        ' the row above.
        oXL.Range(Range1).value = Text818.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        ' XFont is switched to Times New Roman only to measure the English label cell. XFont is
        ' set back before the value cell, which assigns RowHeight last, so the row's final height
        ' is still measured with 標楷體.
        XFont = New Font("TIMES NEW ROMAN", 10)
        '項目
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The two leading spaces indent the English label inside the merged cell, since general
        ' alignment starts text at the left.
        oXL.Range(Range1).value = "  Interest,"
        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height

        oXL.Range(Range1).value = Text819.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627

        ' The switch is repeated for each English label row because the previous row ended by
        ' setting XFont back to 標楷體.
        XFont = New Font("TIMES NEW ROMAN", 10)
        '項目
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "  Packages,"
        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text820.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627

        XFont = New Font("TIMES NEW ROMAN", 10)
        '項目
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The pattern matches the rows above: a Times New Roman label in C:D, then a 標楷體 value in
        ' E:W taken from the next text box.
        oXL.Range(Range1).value = "  Marks,"

        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text821.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627

        XFont = New Font("TIMES NEW ROMAN", 10)
        '項目
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "  Invoice & No."
        ' After this reset XFont stays 標楷體 for the remaining rows and after the method returns.
        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text815.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        '項目
        Range1 = "C" & RowTrn
        ' Ninth row: the label area is left blank and the value area carries the total line.
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = ""
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Builds "TOTAL: ", then Text816, a space, then Text817. If both boxes are empty the cell
        ' still reads "TOTAL:" followed by two spaces.
        oXL.Range(Range1).value = "TOTAL: " & Text816.Text & " " & Text817.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        '項目
        Range1 = "C" & RowTrn
        ' The last two rows split differently: the label sits in column C alone and the value
        ' spans D:W, 20 columns, one wider than the E:W areas above. The top edge is continuous
        ' again here, drawing a rule across C:W above this two-row part.
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The two label characters of the last two rows go one per row into column C, so together
        ' they read downward.
        oXL.Range(Range1).value = "數"
        Range1 = "D" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Text842 fills the first of the two final value rows.
        oXL.Range(Range1).value = Text842.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
        '項目
        Range1 = "C" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' The bottom edges on this row are continuous on both C and D:W, closing the frame under
        ' the block.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "量"
        Range1 = "D" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Text843 fills the second final value row.
        oXL.Range(Range1).value = Text843.Text
        ' After this last advance, RowTrn points at the row just below the closed frame, where the
        ' caller can continue writing.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - (20 + LINH) / 19.627
    End Sub
End Class
