' Finishes one row of the Excel output by drawing a rule under columns A through L and framing the
' row's outer left and right edges. The one method works on shared form state: oXL must already
' point at the target sheet, and RowTrn must hold the row to finish. Range1 is reused as a scratch
' address for each cell in turn. RowTrn is left unchanged, so moving to the next row is the
' caller's job.
Partial Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each column follows the same pattern: build the address from the column letter and RowTrn,
    ''' set the row height, then set borders. Only A and L differ, each adding one outer vertical
    ''' edge.
    ''' </summary>
    Sub ExcelUnderLineC()
        Range1 = "A" & CStr(RowTrn)
        ' Height is LINH plus PAGEREST in points; with LINH 15 and PAGEREST 3 the row becomes 18.
        ' Setting it through any one cell sizes the whole row, so the repeats below only write the
        ' same value again.
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9     'Left
        ' The continuous bottom edge on every cell from A to L joins into one unbroken line under
        ' the row.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        ' Inner columns B through K get only the bottom edge, so no vertical lines are drawn
        ' between cells in this row.
        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "C" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "D" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "E" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "F" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "G" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "H" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "I" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "J" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        Range1 = "K" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

        ' Column L is the last of the twelve columns, and its right edge closes the frame opened
        ' by A's left edge.
        Range1 = "L" & CStr(RowTrn)
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        'Borders
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9     'Right
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous  'Bottom

    End Sub
    
End Class
