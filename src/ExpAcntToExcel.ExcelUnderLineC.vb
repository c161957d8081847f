' Closes off the worksheet row numbered RowTrn. It sets the row's height to LINH plus PAGEREST and
' draws a continuous bottom edge under each cell from column A to L. It also gives column A a left
' edge and column L a right edge, so the row is framed at both ends.
Imports Microsoft.Office.Interop

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the shared oXL, RowTrn, LINH and PAGEREST and overwrites Range1, so the caller must
    ''' set RowTrn first.
    ''' </summary>
    Sub ExcelUnderLineC()
        Range1 = "A" & RowTrn
        ' RowHeight applies to the entire row, so each column's assignment sets the same row to
        ' the same height.
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        ' Border index 7 is the left edge, set only on column A; index 9 below is the bottom edge,
        ' style 1 continuous.
        oXL.Range(Range1).Cells.Borders(7).linestyle = 9
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "C" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "D" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "E" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "F" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "G" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "H" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "I" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "J" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "K" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
        Range1 = "L" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        ' Border index 10 is the right edge, set only on column L to close the row opposite column
        ' A's left edge.
        oXL.Range(Range1).Cells.Borders(10).linestyle = 9
        oXL.Range(Range1).Cells.Borders(9).linestyle = 1
    End Sub
End Class
