Imports Microsoft.Office.Interop.Excel.XlBordersIndex

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the two header rows of the goods table, starting on the row after RowTrn and leaving
    ''' RowTrn on the second header row. Columns are A alone, then merged pairs B:C, D:E, F:G and
    ''' H:I. Style 9 draws the outer frame and style 1 draws the inner dividers.
    ''' </summary>
    Public Sub ExcelClmTle()
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        ' RowTrn is incremented before writing, so on entry it must point at the last row already
        ' used.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
        ' Row height applies to the whole row, so every cell in this row must use the same value.
        ' PAGEREST is reduced by the same amount below.
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "B" & RowTrn
        Range2 = "C" & RowTrn
        ' The merge happens before formatting, so the settings made through the first cell apply
        ' to the merged area.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' The right edge of a merged pair belongs to its second column, so the border is set on
        ' Range2.
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "DESCRIPTION OF GOODS & SPECIFICATION"
        Range1 = "D" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        ' The other cells in this row stay empty; only column B carries the heading for the whole
        ' row.
        oXL.Range(Range1).Value = ""
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = ""
        ' Keeps the page budget in step with the row just written. After both rows, PAGEREST has
        ' dropped by 2 × 15.2851 = 30.5702.
        PAGEREST = PAGEREST - 15.2851
        '** SEGUNDA PARTE
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 1
        ' This row closes the frame at the bottom, where the first row drew its top edge.
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "ITEM"
        Range1 = "B" & RowTrn
        Range2 = "C" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "BRAND / C.C.C. CODE"
        Range1 = "D" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "QUANTITY/UNIT"
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "UNIT PRICE"
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 1
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = "AMOUNT"
        ' This subtraction must stay equal to the RowHeight used in this row.
        PAGEREST = PAGEREST - 15.2851
    End Sub
End Class
