' Draws a horizontal rule under one worksheet row, across columns A through L, on the Excel object
' held in oXL. Both routines read the row number from RowTrn and the row height from LINH (plus
' PAGEREST in the second), so the caller must set those class fields before calling. Each routine
' reuses the shared Range1 field as a scratch cell address and leaves it pointing at column L of
' that row. ExcelUnderLineA draws a single continuous underline, while ExcelUnderLineB draws a
' double line and adds left and right edges to frame the row.
Imports System.Data.OleDb
Imports System.Environment
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Underlines row RowTrn across columns A to L with a single continuous line and sets that
    ''' row's height to LINH.
    ''' </summary>
    Sub ExcelUnderLineA()
        ' The address is built by concatenation, so with RowTrn = 7 this gives "A7", and the later
        ' steps give "B7" through "L7".
        Range1 = "A" & RowTrn
        ' RowHeight applies to the whole row, so each column sets the same value again; only the
        ' bottom border actually differs from cell to cell.
        oXL.Range(Range1).RowHeight = LINH
        ' Line style 1 is xlContinuous in Excel's line style enumeration.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "C" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "D" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "E" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "F" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "G" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "H" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "I" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "J" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "K" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "L" & RowTrn
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    End Sub
    ''' <summary>
    ''' Walks the same columns A to L as ExcelUnderLineA, but draws a double bottom line and makes
    ''' the row taller.
    ''' </summary>
    Sub ExcelUnderLineB()
        Range1 = "A" & RowTrn
        ' PAGEREST is added on top of LINH, so with LINH 15 and PAGEREST 10 the row becomes 25
        ' points high.
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        ' Line style 9 is xlDouble. Only column A gets a left edge, which opens the frame at the
        ' start of the row.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "B" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "C" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "D" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "E" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "F" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "G" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "H" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "I" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "J" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "K" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "L" & RowTrn
        oXL.Range(Range1).RowHeight = LINH + PAGEREST
        ' Only column L gets a right edge, matching the left edge on column A so that the
        ' double-lined row is closed on both sides.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
    End Sub
End Class
