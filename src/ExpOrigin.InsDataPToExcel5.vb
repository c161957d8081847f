' Writes a fixed six-row block of bilingual transhipment and inland-transit fields into the sheet
' reached through oXL, starting at row RowTrn. Each cell group follows the same recipe: build A1
' addresses from a column letter and RowTrn, merge, set alignment, font and border edges, set the
' row height from a measured string, then write a literal label or a form text box value. RowTrn
' is advanced between rows, and PAGEREST, shared with the rest of the class, is reduced once per
' advance. Range1, Range2 and XFont are shared scratch fields that each group overwrites, so their
' value at any step depends on the lines just before it.
Imports XlBordersIndex = Microsoft.Office.Interop.Excel.XlBordersIndex

Partial Public Class ExpOrigin
    Inherits Form

    ''' <summary>
    ''' Expects oXL and g to be set and RowTrn to name the first sheet row to fill. It writes rows
    ''' RowTrn through RowTrn+5 and returns with RowTrn five higher, which is the last row written,
    ''' and with PAGEREST reduced five times. On every row, C-D holds the row label and the content
    ''' starts at column E.
    ''' </summary>
    Public Sub InsDataPToExcel5()
        ' XFont is only passed to g.MeasureString for the row height. The cell font is set
        ' separately by name further down, so the two settings have to be changed together by
        ' hand.
        XFont = New Font("標楷體", 10)
        ' Addresses are the column letter joined to RowTrn. For example, RowTrn 40 gives C40 and
        ' D40, so the merge covers C40:D40.
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        ' HorizontalAlignment 1 is Excel's general alignment. Alignment, font and value are set on
        ' the first cell only, because that is the cell whose content and format a merged area
        ' shows.
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Edge styles follow one scheme throughout: 1 is a continuous line and -4142 is no line.
        ' Style 9 appears only on the left edge of C-D and on the right edge of groups ending at
        ' W, so it sets the outer frame apart from the inner divisions.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' No bottom line here because the C-D label continues on the next row, which draws the
        ' closing bottom line.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        ' RowHeight applies to the whole sheet row, so each later group on the same row sets it
        ' again and the last one wins. The added constant equals 20 / 19.627, the same quotient
        ' PAGEREST loses per row when LINH is 0.
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "轉        船"
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        ' E-W is one merged group spanning the whole content area, so this row's right frame edge
        ' is drawn on W.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "於                         轉入                         賠款支付地"
        ' RowTrn advances only after every group of the row is written, because all the addresses
        ' above are built from it. Advancing it earlier would split one row across two sheet rows.
        RowTrn = RowTrn + 1
        ' Each row subtracts (20 + LINH) / 19.627. With LINH 0 that is about 1.019; with LINH 5 it
        ' is 25 / 19.627, about 1.274. VB's / always divides in floating point, so nothing is
        ' truncated.
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        ' XFont is switched to Times New Roman for the English label so the height is measured in
        ' the font the cell uses.
        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' This bottom line closes the C-D label box whose top line was drawn on the row above.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "  Transhipment"

        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        ' Content is split into E-L and N-W. This method writes nothing to column M on this row,
        ' and no edge is set between L and N.
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text88.Text is appended as typed. An empty box leaves just "At " in the cell.
        oXL.Range(Range1).value = "At " & Text88.Text

        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "N" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "Claims Payable at"
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        ' A four-row block starts here. C-D stacks 包括內陸運輸, Including, Inland and Transit, with a
        ' top line on this row and a bottom line only on the Transit row. The content splits into
        ' a left half E-K and a right half L-W whose cells mirror each other.
        XFont = New Font("標楷體", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "包括內陸運輸"
        Range1 = "E" & RowTrn
        ' E is a lone cell holding the left half's label. Its English counterpart sits in the
        ' merged F-K group beside it.
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "裝船前 "
        Range1 = "F" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        ' K's right edge and L's left edge both draw the divider between the two halves. The same
        ' pair of edges repeats on every row of this block.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "Before Shipment"
        Range1 = "L" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "卸船後 "
        ' XFont changes here, and M-W is the last group on the row, so the Times New Roman
        ' measurement sets this row's final height.
        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "M" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        ' The right edge of W uses the outer-frame style, matching the left edge of C-D on this
        ' row.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "After Landing"
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        ' XFont is not reset here. It still holds Times New Roman from the row above, which
        ' matches the font given to C-D and E.
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "  Including"
        Range1 = "E" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The trailing space in "From " is part of the literal and is written into the cell as is.
        oXL.Range(Range1).value = "From "
        XFont = New Font("標楷體", 10)
        Range1 = "F" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The left half shows 自 followed by Text822.Text. The right half's M-W group uses the same
        ' prefix with Text827.Text.
        oXL.Range(Range1).value = "自 " & Text822.Text
        ' XFont switches back to Times New Roman for the L cell. It is not changed again before
        ' M-W, so this row's height is measured in that font while M-W's cell font is set to 標楷體.
        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "L" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "From "
        Range1 = "M" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "自 " & Text827.Text
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)
        ' The Inland row continues the C-D label with neither a top nor a bottom line. XFont still
        ' holds Times New Roman from the row above.
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "   Inland"
        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text823 and Text824 sit on either side of the "To 到 " cell in G. Text828 and Text829 do
        ' the same around N, so the left half runs E-F, G, H-K and the right half runs L-M, N,
        ' O-W.
        oXL.Range(Range1).value = Text823.Text
        Range1 = "G" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' G gets no edges on this row. The lines around it come only from E-F's left edge and
        ' H-K's right edge.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "To 到 "
        Range1 = "H" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text824.Text
        Range1 = "L" & RowTrn
        Range2 = "M" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' L-M takes a left line that continues the divider between the halves. Its right edge is
        ' left open toward N.
        oXL.Range(Range1).value = Text828.Text
        Range1 = "N" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "To 到 "
        Range1 = "O" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text829.Text
        ' This is the fifth and last advance. The Transit row below is written at this RowTrn.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - ((20 + LINH) / 19.627)
        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' This bottom line closes the four-row C-D label box that was opened on the 包括內陸運輸 row.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = " Transit"
        XFont = New Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        ' Text825 and Text826 sit on either side of "By 由 " in the left half. Text830 in L-M takes
        ' the matching place in the right half.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text825.Text
        Range1 = "G" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        ' On the Transit row, every group from C through N draws a bottom line, which closes the
        ' block's lower edge across those columns.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = "By 由 "
        Range1 = "H" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).value = Text826.Text
        Range1 = "L" & RowTrn
        Range2 = "M" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text830 goes into L-M, the right-half counterpart of Text825 in E-F.
        oXL.Range(Range1).value = Text830.Text
        Range1 = "N" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' N is the last cell written. The method returns without advancing RowTrn past this row or
        ' reducing PAGEREST for it.
        oXL.Range(Range1).value = "By 由 "

    End Sub
End Class
