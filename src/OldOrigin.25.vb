Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class OldOrigin
    Inherits Form

    ''' <summary>
    ''' Writes the two header rows directly below row RowTrn and leaves RowTrn on the second one, so
    ''' goods lines follow at RowTrn + 1. Each row takes 15.2851 points from PAGEREST, 30.5702 in
    ''' all.
    ''' </summary>
    Public Sub ExcelClmTle()
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        ' RowTrn is raised before writing, so on entry it must hold the last row already used.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Range2 is not set in this method until after this line, so this edge goes to whatever
        ' cell Range2 held on entry.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        ' LineStyle 9 is used only on the outer edges of the header block: top of the first row,
        ' bottom of the second, left of column A and right of column I. LineStyle 1 draws the
        ' dividers inside the block.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' This height must match the amount taken from PAGEREST below, or the page space count
        ' drifts from the sheet.
        oXL.Range(Range1).RowHeight = 15.2851
        ' The first row holds only the description caption. The other cells stay empty so each
        ' column reads as a two-line heading over the second row.
        oXL.Range(Range1).Value = ""
        Range1 = "B" & RowTrn
        Range2 = "C" & RowTrn
        ' Each caption spans two columns, so its right edge is set on the second cell (Range2) and
        ' its left edge on the first.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "DESCRIPTION OF GOODS & SPECIFICATION"
        Range1 = "D" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        ' The space is taken only after the row is fully laid out, one deduction per header row.
        PAGEREST = PAGEREST - 15.2851
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "ITEM"
        Range1 = "B" & RowTrn
        Range2 = "C" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        ' This caption sits in the same B:C block as the description caption above it.
        oXL.Range(Range1).Value = "BRAND / C.C.C. CODE"
        Range1 = "D" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "QUANTITY/UNIT"
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "UNIT PRICE"
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "AMOUNT"
        PAGEREST = PAGEREST - 15.2851
    End Sub
End Class
