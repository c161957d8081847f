' Builds one fixed, bordered block of a form on the Excel object oXL. The block is eleven
' worksheet rows, starting at the row held in RowTrn, and covers the Assured, Beneficiary, Vessel,
' sailing-date, container and Voyage fields. Each cell group follows the same steps: build
' Range1/Range2 from RowTrn, merge, set alignment and font, set the four edge borders, size the
' row from a measurement through g and XFont, then write a label or a value from ENADA, ENADB or
' the Text81–Text87 and Text810 boxes. After each row, RowTrn is advanced and PAGEREST is reduced,
' so the caller must set oXL, g, RowTrn, LINH and PAGEREST first.
Imports Microsoft.Office.Interop
Imports Microsoft.Office
Imports Microsoft.Office.Interop.Excel
Imports ADODB
Imports System.IO.File
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports System.Timers
Imports System.Data.SqlClient

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

#Region "輸出"
    ''' <summary>
    ''' Writes strictly top to bottom. RowTrn is both the starting row on entry and, on return, the
    ''' first row below the block, eleven rows further on. PAGEREST drops by (250 + 11 × LINH) /
    ''' 19.627 in total: ten rows at (20 + LINH) and the last at (50 + LINH). With LINH = 0 that is
    ''' about 12.74. Nothing is checked first, so a RowTrn below 1 gives addresses such as "C0",
    ''' which Excel does not accept as a range.
    ''' </summary>
    Sub InsDataPToExcel4()
        ' XFont only drives the height measurement through g.MeasureString. The cell font is set
        ' separately through Font.Name, so both must change together or the row height stops
        ' matching the text Excel draws.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        ' Range1 and Range2 are shared string fields that every cell group overwrites. Each group
        ' must reassign them before use, or it formats the previous group's cells. Row 1 splits
        ' into a C:D label, an E:N value, then the single cells O through W.
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        ' Merging C:D before any styling makes the pair show as one cell. The value and font
        ' written through the top-left cell Range1 then appear across the whole merged area.
        oXL.Range(Range1, Range2).Merge()
        ' Alignment and font are set on Range1 alone. For a merged area Excel shows the top-left
        ' cell's formatting, so this works only because Merge has already run.
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Top and bottom edges stay empty on this first row, so it reads as one box together with
        ' the row below. The bottom line is drawn only on row 2, which closes the two-line Assured
        ' block.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        ' On every row of the block, the outer left edge of column C uses the literal line style
        ' 9, while inner edges use xlContinuous. Together with the 9 on the right edge of column
        ' W, this frames the block apart from its internal grid.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        ' RowHeight applies to the entire worksheet row, so each later assignment in the same row
        ' overwrites this one; the last value set in the row is the one that stays. The constant
        ' equals 20 / 19.627, the same per-row figure subtracted from PAGEREST. Example: a
        ' measured height of 16 gives about 17.02.
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Leading spaces are stored as part of the text and push the label right inside the merged
        ' C:D cell. Trimming them shifts the caption.
        oXL.Range(Range1).Value = "    Assured"

        ' Reassigning XFont changes the measured height for every following RowHeight until the
        ' next reassignment. It stays 標楷體 from here through the end of row 5.
        XFont = New System.Drawing.Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' ENADA is written as it stands. If it is empty, the merged E:N area stays blank but is
        ' still bordered and sized like the rest of the row.
        oXL.Range(Range1).Value = ENADA

        ' Columns O through W are handled one cell at a time instead of being merged, so each
        ' keeps its own left and right edges and the row shows a strip of small boxes. Merge on a
        ' single cell leaves it one cell.
        Range1 = "O" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The label 編號 sits in O. P through W receive "" and stay as empty boxes on this row.
        oXL.Range(Range1).Value = "編號"

        Range1 = "P" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Assigning "" clears whatever the cell held, so running the block again over the same
        ' rows leaves these boxes empty instead of keeping older text.
        oXL.Range(Range1).Value = ""

        Range1 = "Q" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "R" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "S" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "T" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "U" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "V" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "W" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        ' Only column W gets the literal 9 on its right edge. This closes the row's outer frame,
        ' matching the left edge of C.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        ' Row 1 is complete. Advancing RowTrn here makes every following Range1/Range2 string
        ' point at the next worksheet row.
        RowTrn += 1
        ' PAGEREST is reduced by (20 + LINH) / 19.627 per row. Example: LINH = 5 gives 25 / 19.627
        ' ≈ 1.274. LINH = 0 gives about 1.019, the same constant used in the row heights.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Row 2 repeats row 1's column layout with empty labels, continuing the Assured box onto a
        ' second line that holds ENADB.
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        ' The bottom edge is drawn from here across every group from C to W on this row, closing
        ' the two-line Assured section.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "E" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        ' E:N's right edge is set empty, but the O cell styled next sets its own left edge to
        ' xlContinuous. Because that later setting is on the same line, the divider between them
        ' still shows.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' ENADB fills the second line of the Assured value area and is read as it stands when this
        ' runs.
        oXL.Range(Range1).Value = ENADB

        Range1 = "O" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        ' O through W on this row carry a bottom edge, so the small boxes opened on row 1 close
        ' here.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "P" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "Q" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "R" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "S" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "T" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "U" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "V" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "W" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        ' W repeats the outer 9 on its right edge and the continuous bottom line, finishing the
        ' closed Assured frame.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""
        RowTrn += 1
        ' Row 2 is done, and PAGEREST drops by the same per-row amount as before.
        PAGEREST -= ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Row 3 opens the Beneficiary section with a top edge on both the label and the value
        ' area, which separates it from the Assured box.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Spaces between the characters spread the label across the merged C:D width.
        oXL.Range(Range1).Value = "受   益   人"

        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        ' From row 3 onward, the value area spans E:W in a single merge. These rows have no inner
        ' boxes, and the right edge of W takes the literal 9 directly on the merged range.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text81.Text is copied at the moment of the call. Later edits to the text box do not
        ' reach the sheet unless this method runs again.
        oXL.Range(Range1).Value = Text81.Text
        RowTrn += 1
        PAGEREST -= ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Rows 4 and 5 have no top or bottom edges. Rows 3 to 6 therefore read as one four-line
        ' Beneficiary box holding Text81 through Text84 in order.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text82 supplies the second beneficiary line.
        oXL.Range(Range1).Value = Text82.Text
        ' Row 4 is done.
        RowTrn += 1
        PAGEREST -= ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text83 fills the third beneficiary line.
        oXL.Range(Range1).Value = Text83.Text
        RowTrn += 1
        PAGEREST -= ((20 + LINH) / 19.627)


        ' XFont switches to Times New Roman to measure the English label. It switches back before
        ' the E:W group, so this row's final height comes from the 標楷體 measurement.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        ' Only the label cell C:D gets a bottom edge here. The E:W value area is left open at the
        ' bottom, and row 7's top edges across E:M, N:O and P:W close it.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' English caption beside the fourth beneficiary line, in the same C:D column as 受益人.
        oXL.Range(Range1).Value = "  Beneficiary"

        XFont = New System.Drawing.Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text84 is the fourth and last beneficiary line.
        oXL.Range(Range1).Value = Text84.Text
        RowTrn += 1
        PAGEREST -= ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Row 7 starts a new section. Every group in the row gets a top edge, separating it from
        ' the Beneficiary box above.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "船        名"

        Range1 = "E" & RowTrn
        Range2 = "M" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' E:M holds the vessel name from Text85. Its right edge is empty, so it runs straight into
        ' the 開船日期 label in N:O.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Text85.Text

        ' N:O is a two-column label placed between the vessel name and the date value.
        Range1 = "N" & RowTrn
        Range2 = "O" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        ' N:O has no left or right edges, leaving one open strip from E to W under a single top
        ' line.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The row height is still measured with 標楷體, since XFont has not changed since row 1's
        ' value cell.
        oXL.Range(Range1).Value = "開船日期"

        Range1 = "P" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text810 holds the value shown after the 開船日期 label, filling P:W up to the outer frame.
        oXL.Range(Range1).Value = Text810.Text
        RowTrn += 1
        ' Row 7 is done.
        PAGEREST -= ((20 + LINH) / 19.627)


        ' Row 8 measures with Times New Roman, and nothing in the row changes XFont again. Its
        ' height therefore comes from the Times text height.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = ""

        ' Columns E through M are not written on this row. They keep whatever content and borders
        ' they already had; only C:D and N:W are set.
        Range1 = "N" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        ' N:W has no left edge, so nothing separates it from the untouched E:M stretch.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' English caption placed in N:W, under the date area of the row above.
        oXL.Range(Range1).Value = "  Sailing on/about"
        RowTrn += 1
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Row 9 is the last line of the Vessel section. All four groups get a bottom edge, so the
        ' section closes here.
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        ' The C:D bottom edge matches the bottom edges set on E:N, O and P:W in this row.
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "        Vessel"

        Range1 = "E" & RowTrn
        Range2 = "N" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Runs of spaces set where the four headings fall within E:N. A different font or merge
        ' width moves them.
        oXL.Range(Range1).Value = "(G/T               Built               Flag               Class)"

        ' XFont switches only for the single 貨櫃 cell and switches back two groups later. The
        ' height that stays for the row is from the last group, measured with Times New Roman.
        XFont = New System.Drawing.Font("標楷體", 10)
        Range1 = "O" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        ' O has only a bottom edge here, so it joins E:N on its left and P:W on its right without
        ' dividers.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' 貨櫃 in O is followed by the CFS/CY text in P:W, both on the closing line of the Vessel
        ' section.
        oXL.Range(Range1).Value = "貨櫃"

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        Range1 = "P" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Literal text. Nothing from the form controls is written on this row.
        oXL.Range(Range1).Value = "CFS/CY"
        RowTrn += 1
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Row 10 starts the Voyage section with a top edge across C:D, E:J and K:W.
        XFont = New System.Drawing.Font("標楷體", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Spaced label for the voyage, matching the style of 船        名 above.
        oXL.Range(Range1).Value = "船        程"

        Range1 = "E" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        ' This row uses the larger constant 2.5475110816732056, equal to 50 / 19.627. Because E:J
        ' and K:W set it after C:D, the taller height is what stays for the row. Example: a
        ' measured height of 16 gives about 18.55.
        oXL.Range(Range1).RowHeight = 2.5475110816732056 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "自"

        Range1 = "K" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        ' Set again with the same value, so the row keeps the taller height.
        oXL.Range(Range1).RowHeight = 2.5475110816732056 + g.MeasureString("保單", XFont).Height
        ' 自 and 到 head the origin and destination, which the next row fills from Text86 and
        ' Text87.
        oXL.Range(Range1).Value = "到"
        RowTrn += 1
        ' PAGEREST for this row is still reduced by the (20 + LINH) amount, even though the row
        ' was given the taller height.
        PAGEREST -= ((20 + LINH) / 19.627)

        ' Row 11 is the last row of the block. Every group gets a bottom edge, closing the Voyage
        ' section and the block's frame.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
        Range1 = "C" & RowTrn
        Range2 = "D" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "        Voyage"

        ' XFont stays 標楷體 from here to the end, so the last row's height comes from this
        ' measurement.
        XFont = New System.Drawing.Font("標楷體", 10)
        Range1 = "E" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The concatenation keeps the "From " prefix even when Text86 is empty, so the cell never
        ' ends up blank.
        oXL.Range(Range1).Value = "From " & Text86.Text

        Range1 = "K" & RowTrn
        Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = 10
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' In the same way, "To " stays in the cell when Text87 is empty.
        oXL.Range(Range1).Value = "To " & Text87.Text
        ' After this step, RowTrn points at the row just below the block, ready for whatever
        ' writes next.
        RowTrn += 1
        ' The last decrement uses 50 instead of 20. With LINH = 0 it removes 50 / 19.627 ≈ 2.548,
        ' bringing the block's total to about 12.74.
        PAGEREST -= ((50 + LINH) / 19.627)
    End Sub
#End Region

End Class
