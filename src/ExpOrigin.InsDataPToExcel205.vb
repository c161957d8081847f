' Draws a ten-row bordered table onto the Excel sheet reached through oXL, starting at worksheet
' row RowTrn and spanning columns C to W. Every cell block follows the same recipe: merge a column
' span of the current row, set the top-left cell's font and alignment, set the four outer edges of
' the merged span, set the row height from a text measurement, and write a fixed label, an empty
' string or one of the form's Text832 to Text839 values. After each finished row, two shared
' counters move together: RowTrn goes down one row and PAGEREST shrinks by (20 + LINH) / 19.627.
' Row heights come from measuring a sample string with g and XFont. XFont is reassigned along the
' way and ends as Times New Roman.
Imports Microsoft.Office.Interop
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs oXL, g, XFont, LINH and RowTrn to be ready before it is called, because every block
    ''' reads them with no checks. It writes rows RowTrn through RowTrn + 9 and returns with RowTrn
    ''' ten higher than on entry. PAGEREST ends lower by ten times (20 + LINH) / 19.627. Blocks are
    ''' written in a fixed order from left to right across a row and from top to bottom down the
    ''' rows. Each block's borders only set its own outer edges, so the grid comes from neighbouring
    ''' blocks agreeing on the edges they share.
    ''' </summary>
    Sub InsDataPToExcel205()
        ' Sets the form's own display font, not the worksheet's and not XFont. None of the
        ' MeasureString calls below use Me.Font, so this line does not change any row height.
        Me.Font = New Font("標楷體", 10)
        ' Row 1 splits the sheet into C–D, E–G, H–J, K–L, M–N, O–Q and R–W. Range1 is always the
        ' top-left cell of a block and Range2 its bottom-right, both on row RowTrn. For example,
        ' RowTrn = 40 gives "C40" and "D40".
        Range1 = "C" & RowTrn : Range2 = "D" & RowTrn
        ' Merging comes before the formatting. Font, alignment and value are then applied to
        ' Range1 alone, which is enough because a merged area displays its top-left cell.
        oXL.Range(Range1, Range2).Merge()
        ' 1 is Excel's general horizontal alignment. Every block in this method uses it, so text
        ' aligns by Excel's default for its content rather than being centred. The leading spaces
        ' in labels such as "  Total" shift them right by hand.
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' In these border assignments, -4142 is Excel's "no line" and 1 is a continuous line. The
        ' third value, 9, appears only on the left edge of C–x blocks and the right edge of R–W
        ' blocks, so it draws the outer frame of the table on every row. The top edge of this
        ' first row is cleared, so the table gets no line above it from this method.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        ' RowHeight applies to the whole worksheet row, so each later assignment on the same row
        ' replaces this one, and the last block written decides the final height. The value is 20
        ' / 19.627 (about 1.019) plus the measured height of the sample string in XFont. A
        ' measured height of 15 gives about 16.02. Here XFont is whatever it was on entry, but row
        ' 1's final height is set by R–W in 標楷體.
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' An empty value clears any content this cell held from earlier output, so blank blocks
        ' still overwrite old data.
        oXL.Range(Range1).Value = ""

        ' XFont is switched to Times New Roman before E–G, so this block's row-height measurement
        ' matches the font the cell is given. The worksheet font is set separately by name on the
        ' next lines. XFont only affects the height calculation.
        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "E" & RowTrn : Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' All four edges of E–G are cleared. The block sits between C–D, whose right edge is also
        ' cleared, and H–J, whose left edge is cleared, so no vertical rule separates the three
        ' left blocks of row 1.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Only row 1 writes text into E–G. From row 2 on, C–J is one merged span and E–G is
        ' absorbed into it.
        oXL.Range(Range1).Value = "Strikes"

        ' XFont goes back to 標楷體 and stays that way until the last row. Every height measured
        ' between here and the last row uses this font.
        XFont = New Font("標楷體", 10)
        Range1 = "H" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        ' H–J gets a continuous right edge, forming the vertical rule between the left C–J area
        ' and the K–L column. Every later row repeats it through the right edge of its C–J block.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The text is written exactly as it stands. Any spelling or spacing change here shows up
        ' directly in the output.
        oXL.Range(Range1).Value = "Caluses(Air)"
        ' K–L holds the row labels down the middle of the table. Continuous left and right edges
        ' give it its own column, and the top and bottom edges are set row by row to group the
        ' labels.
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Row 1's K–L has neither top nor bottom edge. It is the open start of the first label
        ' group, which the Surcharge row closes with a bottom edge.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' M–N, O–Q and R–W in row 1 are empty bordered cells with continuous left and right edges.
        ' Their contents are cleared so the columns start empty.
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        ' O–Q repeats the M–N pattern on the same row. Both blocks share their border edge, so the
        ' line between them is drawn twice with the same style.
        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' R–W is the last block of every row. Its right edge uses style 9, matching the left edge
        ' of C–x, so the frame closes on both sides.
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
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
        ' This is the last height assignment for row 1, so row 1's final height is based on 標楷體,
        ' even though E–G set it from Times New Roman a moment earlier.
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' RowTrn is the shared row cursor. It moves only after all seven blocks of the row are
        ' written, so every block in a row uses the same row number.
        RowTrn += 1
        ' PAGEREST shrinks by the same amount for each row written, whatever the measured row
        ' height. For example, LINH = 5 gives 25 / 19.627 ≈ 1.274 per row, and about 12.74 over
        ' the ten rows of this method. Code that later reads PAGEREST sees this space as used.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' From row 2 on, C–J is a single merged block. Its left edge is style 9 for the frame and
        ' its right edge is continuous, matching the rule drawn by H–J in row 1.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The continuous right edge of C–J lines up with the left edge of K–L, so the vertical
        ' rule stays unbroken from row to row.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' A continuous bottom edge on K–L closes the first label group (rows 1 and 2). The same
        ' bottom edge is set on M–N, O–Q and R–W in this row, so a horizontal line runs from K to
        ' W but not under C–J.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The Surcharge label sits in the lower row of the first group, directly above the closing
        ' line.
        oXL.Range(Range1).Value = "Surcharge"
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' M–N's bottom edge matches K–L's, so the group-closing line continues across.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' O–Q continues the same closing line toward R–W.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        ' R–W gets both the frame-style right edge and the continuous bottom edge, finishing the
        ' line across K–W for this group.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' Row 2 is complete, so the cursor moves to row 3.
        RowTrn += 1
        ' Same fixed per-row deduction as after row 1. Every row in this method subtracts an
        ' identical amount.
        PAGEREST -= ((20 + LINH) / 19.627)
        ' Rows 3 to 10 each put one of the form's text values into C–J, in order from Text832 to
        ' Text839, one per row.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' The control's text goes in unchanged. An empty Text832 leaves the merged cell blank.
        oXL.Range(Range1).Value = Text832.Text
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' K–L's top edge is continuous here, opening the second label group (rows 3 to 5). It sits
        ' right under the bottom edge drawn on row 2, so the two lines coincide.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The Chinese label's inner spaces are part of the value and spread the characters across
        ' the cell. Keep them if the text is edited.
        oXL.Range(Range1).Value = " 兵    險"
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' M–N and O–Q also take a continuous top edge, so the opening line of the group runs
        ' across K–W.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' R–W's continuous top edge finishes the opening line, and its style 9 right edge keeps
        ' the frame.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' Row 3 is done, so the cursor moves to row 4 (the middle row of the second group).
        RowTrn += 1
        ' PAGEREST drops again by (20 + LINH) / 19.627.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Row 4 is the interior of the second label group. Its middle blocks have no top or bottom
        ' edge, only vertical rules.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text833 goes into C–J on the fourth row.
        oXL.Range(Range1).Value = Text833.Text
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' K–L has neither top nor bottom edge, so the group's labels read as one cell spanning
        ' rows 3 to 5.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' R–W in the interior row keeps only its vertical edges, including the frame on the right.
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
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
        oXL.Range(Range1).Value = ""
        ' Row 4 is done, so the cursor moves to row 5.
        RowTrn += 1
        ' Same deduction as every other row.
        PAGEREST -= ((20 + LINH) / 19.627)
        ' Row 5 closes the second group. C–J receives Text834, and K–W gets continuous bottom
        ' edges.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text834 goes in unchanged, just like the other Text83x values.
        oXL.Range(Range1).Value = Text834.Text
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' The continuous bottom edge closes the second label group beneath the WAR label.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The English label is indented with leading spaces, since general alignment does not
        ' centre it.
        oXL.Range(Range1).Value = "   WAR"
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' M–N's bottom edge continues the closing line from K–L.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' O–Q continues the closing line.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        ' R–W completes the line from K to W, mirroring row 2's closing line.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' Row 5 is done, so the cursor moves to row 6.
        RowTrn += 1
        ' Same deduction as every other row.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Row 6 opens the third label group (rows 6 to 8) with a continuous top edge across the
        ' middle blocks, and C–J receives Text835.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text835 goes into C–J on the sixth row.
        oXL.Range(Range1).Value = Text835.Text
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' The top edge here lies directly under row 5's bottom edge, so the boundary between the
        ' groups is a single visible line.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' Inner spaces in this label are kept as written, like the label in row 3.
        oXL.Range(Range1).Value = " 合    計"
        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' O–Q takes a continuous top edge, carrying the group's opening line toward R–W.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' R–W finishes the opening line of the third group, with the frame style on its right
        ' edge.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' Row 6 is done, so the cursor moves to row 7.
        RowTrn += 1
        ' Same deduction as every other row.
        PAGEREST -= ((20 + LINH) / 19.627)
        ' Row 7 is the interior of the third group, with vertical rules only in the middle
        ' columns. Text836 fills C–J.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text836 goes into C–J on the seventh row.
        oXL.Range(Range1).Value = Text836.Text
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' No top or bottom edge on K–L, which keeps the third group open between its two labels.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' R–W keeps only its vertical edges here, matching the other interior row.
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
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
        oXL.Range(Range1).Value = ""
        ' Row 7 is done, so the cursor moves to row 8.
        RowTrn += 1
        ' Same deduction as every other row.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Sets the form's font again. Like the first such line, it has no effect on the measured
        ' row heights, which depend on XFont.
        Me.Font = New Font("標楷體", 10)
        ' Row 8 closes the third group. C–J receives Text837, and K–W gets continuous bottom edges
        ' under the Total label.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text837 goes into C–J on the eighth row.
        oXL.Range(Range1).Value = Text837.Text
        Range1 = "K" & RowTrn : Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' The continuous bottom edge under the Total label closes the last label group.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The English total label, indented with two leading spaces.
        oXL.Range(Range1).Value = "  Total"
        Range1 = "M" & RowTrn : Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' M–N repeats the closing bottom edge.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "O" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' O–Q repeats the closing bottom edge.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        ' R–W completes the closing line across K–W.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' Row 8 is done, so the cursor moves to row 9.
        RowTrn += 1
        ' Same deduction as every other row.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Rows 9 and 10 change the layout of the right side: K–Q becomes one merged block and R–W
        ' another, so M–N and O–Q are no longer separate cells. C–J keeps Text838 and Text839.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text838 goes into C–J on the ninth row.
        oXL.Range(Range1).Value = Text838.Text
        ' K–Q spans what were four columns of blocks (K–L, M–N and O–Q). Merging it discards the
        ' separate cells of the earlier rows for this row only.
        Range1 = "K" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' A continuous top edge on K–Q and R–W lies directly under row 8's closing line. This
        ' separates the signature area from the label groups.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        ' The right edge of K–Q and the left edge of R–W are both cleared, so no vertical rule
        ' divides the two labels of this row.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The applicant label is written as it stands and mixes Chinese and English in one cell.
        oXL.Range(Range1).Value = "要保人 Applicant:"
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' R–W gets the top edge and the frame-style right edge. The left edge is cleared to match
        ' K–Q's cleared right edge.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The signature label, with inner spaces kept as written.
        oXL.Range(Range1).Value = "簽 名 蓋 章"
        ' Row 9 is done, so the cursor moves to the last row.
        RowTrn += 1
        ' Same deduction as every other row.
        PAGEREST -= ((20 + LINH) / 19.627)
        ' Row 10 is the last row. Its C–J cell is set in Times New Roman rather than 標楷體, while
        ' XFont is still 標楷體 for this block's height measurement.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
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
        ' Text839 fills C–J on the final row.
        oXL.Range(Range1).Value = Text839.Text

        ' XFont switches to Times New Roman for the remaining blocks. Row 10's final height comes
        ' from the last assignment, in R–W, measured in this font. XFont remains Times New Roman
        ' after the method returns, which affects any later code that measures with it.
        XFont = New Font("TIMES NEW ROMAN", 10)
        Range1 = "K" & RowTrn : Range2 = "Q" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        ' K–Q's left edge is continuous, continuing the vertical rule that started at H–J in row
        ' 1. The other three edges are cleared.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' K–Q is left empty on the final row, as space beneath the applicant label.
        oXL.Range(Range1).Value = ""
        Range1 = "R" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = -4142
        ' R–W clears its top, left and bottom edges. Only the frame-style right edge is drawn,
        ' matching C–J's style 9 left edge on this row.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = -4142
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = -4142
        oXL.Range(Range1).RowHeight = 20 / 19.627 + g.MeasureString("保單", XFont).Height
        ' The English signature label, indented with one leading space, sits under the Chinese
        ' label of row 9.
        oXL.Range(Range1).Value = " Signature"
        ' RowTrn now points to the row just below the table, ten rows past its value on entry.
        RowTrn += 1
        ' The final deduction brings PAGEREST's total reduction in this method to ten times (20 +
        ' LINH) / 19.627.
        PAGEREST -= ((20 + LINH) / 19.627)

    End Sub
End Class
