' Writes one header row into the Excel sheet held by oXL: columns A through H get a caption,
' centered alignment, the shared font and cell borders, all on the row RowTrn points to once
' advanced. Range1, RowTrn, XFont, the Graphics object g, FONTSZ and PAGEREST are shared class
' state, so callers must have opened the sheet and created g first. Row height and the page-space
' deduction both come from measuring text with XFont and scaling by 1.6. This keeps the sheet's
' row height and PAGEREST in step with the same font.
Imports ADODB
Imports System.Data.OleDb
Imports JRO

Partial Public Class ExpStat
    Inherits Form

    ''' <summary>
    ''' Declared As Object, so they hold Nothing until set elsewhere; PftClmTleExcel passes them to
    ''' MeasureString for the row heights of columns B and C.
    ''' </summary>
    Dim NBRATLE1 As Object
    Dim NBRBTLE1 As Object

    ''' <summary>
    ''' Each column repeats the same formatting steps, so a change to one column's style must be
    ''' repeated for the others to keep the header uniform.
    ''' </summary>
    Public Sub PftClmTleExcel()

        ' RowTrn is advanced before anything is written, so the header lands on the row after the
        ' last one written and RowTrn is left pointing at the header for whatever follows.
        RowTrn += 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        ' XFont is disposed before it is replaced because a Font holds an unmanaged handle, and
        ' every MeasureString call below depends on the new font and FONTSZ.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", FONTSZ)
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Range.RowHeight applies to the whole row, so each column's assignment overwrites the
        ' previous one; with a measured height of 20 the row becomes 20 × 1.6 = 32.
        oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 1.6
        oXL.Range(Range1).value = "原廠編號"
        ' Columns B and C set no left edge, so the line between them and the cell to their left
        ' comes only from that neighbour's right-edge setting.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
        oXL.Range(Range1).value = "品  名"
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
        oXL.Range(Range1).value = "數量"
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Column D's height is measured from a text other than the one it holds, and its value is
        ' set to an empty string, so anything already in that cell is cleared.
        oXL.Range(Range1).RowHeight = g.MeasureString("單位", XFont).Height * 1.6
        oXL.Range(Range1).value = ""
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("US$", XFont).Height * 1.6
        oXL.Range(Range1).value = "US$"
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("金額", XFont).Height * 1.6
        oXL.Range(Range1).value = "金額"
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("NT$", XFont).Height * 1.6
        oXL.Range(Range1).value = "NT$"
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Column H is the last to set RowHeight, so its measurement decides the header row's final
        ' height.
        oXL.Range(Range1).RowHeight = g.MeasureString("成本", XFont).Height * 1.6
        oXL.Range(Range1).value = "成本"
        ' PAGEREST drops by the same 1.6-scaled measured height used for rows, so a measured
        ' height of 20 removes 32 from the remaining page space. Calling this method without
        ' writing the row would still leave PAGEREST reduced.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6

    End Sub

End Class
