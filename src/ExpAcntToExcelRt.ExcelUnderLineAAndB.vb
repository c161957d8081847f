' Formats one worksheet row, chosen by RowTrn, across columns A to L through the Excel object oXL.
' ExcelUnderLineA sets the row to height LINH and draws a bottom border of style 1 under every
' cell. ExcelUnderLineB sets the row to height LINH plus PAGEREST and draws style 9 borders: along
' the bottom of every cell, and on the left of A and the right of L. Both subs read RowTrn, LINH
' and oXL from the class, so RowTrn must point at the target row before either is called.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Partial Public Class ExpAcntToExcelRt
    Inherits Form
#Region "Khai bao bien"
    ''' <summary>
    ''' Extra height that ExcelUnderLineB adds to LINH. It is declared As Object, so the addition is
    ''' late-bound at run time.
    ''' </summary>
    Dim PAGEREST As Object
    ''' <summary>
    ''' Scratch cell address rebuilt at each step, for example "C7" when RowTrn is 7. Both subs
    ''' overwrite it, so after either one it holds the address in column L.
    ''' </summary>
    Dim Range1 As Object
#End Region

    ''' <summary>
    ''' Draws a single bottom rule of line style 1 (continuous) under each of the twelve cells in
    ''' row RowTrn.
    ''' </summary>
    Sub ExcelUnderLineA()
        ' Setting RowHeight through one cell changes the whole row, so the repeats in columns B to
        ' L only set the same height again. Only the border is applied cell by cell.
        Range1 = "A" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "B" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "C" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "D" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "E" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "F" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "G" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "H" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "I" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "J" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "K" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        Range1 = "L" & RowTrn : oXL.Range(Range1).RowHeight = LINH : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
    End Sub
    ''' <summary>
    ''' The row gets PAGEREST points of extra height on top of LINH. The borders here use line style
    ''' 9 instead of the 1 used in ExcelUnderLineA.
    ''' </summary>
    Sub ExcelUnderLineB()
        ' Column A alone gets a left edge, and column L alone gets a right edge, so the side lines
        ' appear only at the two outer ends of the row.
        Range1 = "A" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9 : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "B" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "C" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "D" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "E" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "F" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "G" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "H" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "I" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "J" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        Range1 = "K" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        ' The right edge is set before the bottom edge here, mirroring column A's left edge.
        Range1 = "L" & RowTrn : oXL.Range(Range1).RowHeight = LINH + PAGEREST : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9 : oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
    End Sub
End Class
