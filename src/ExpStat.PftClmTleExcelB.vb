' Writes one column-heading row into an Excel sheet through the shared oXL object, filling cells A
' to H in order, then charges the row's height against a running page budget. It works through
' state shared across the form: RowTrn picks the row, FONTSZ sets the type size, g is the Graphics
' used to measure text, XFont is the measuring font and PAGEREST holds the space left on the page.
' oXL and g must be ready before the call. RowTrn must name the last row already written, because
' the method advances it before writing.
Imports ADODB
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices.Marshal

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every cell receives the same font, alignment and border settings, so a change to the heading
    ''' style has to be repeated in all eight blocks.
    ''' </summary>
    Public Sub PftClmTleExcelB()
        ' XFont is a shared field, so the font from an earlier call is disposed before it is
        ' replaced, and the new one picks up the current FONTSZ.
        If XFont IsNot Nothing Then XFont.Dispose()
        ' RowTrn is incremented before any cell is touched, so the headings go on the row after
        ' the last one written. Calling this twice would produce two heading rows.
        XFont = New Font("標楷體", FONTSZ) : RowTrn += 1
        ' Cell addresses are built as text, so a RowTrn of 12 gives "A12", then "B12" and so on to
        ' "H12".
        Range1 = "A" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            ' The right edge gets a different style number from the other three edges. In Excel,
            ' neighbouring cells share an edge, so a later column's left border replaces the right
            ' border set here.
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' RowHeight applies to the whole row, so each block overwrites the one before it, and
            ' the height measured in the H block is the one that remains. For example, a measured
            ' height of 20 gives a row height of 32.
            .Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 1.6
            .Range(Range1).Value = "原廠編號"
        End With
        ' B and C set no left border, so the edges they share with A and B keep the right-edge
        ' style those cells set.
        Range1 = "B" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' This height comes from the text of NBRATLE1 rather than the heading, and, like the
            ' other per-cell heights, it is replaced by later columns.
            .Range(Range1).RowHeight = g.MeasureString(CStr(NBRATLE1), XFont).Height * 1.6
            .Range(Range1).Value = "品  名"
        End With
        Range1 = "C" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            .Range(Range1).RowHeight = g.MeasureString(CStr(NBRBTLE1), XFont).Height * 1.6
            .Range(Range1).Value = "數量"
        End With
        Range1 = "D" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' D sets its left border after C set its right border, so this style replaces C's on
            ' the edge they share. The same happens at E through H.
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            .Range(Range1).RowHeight = g.MeasureString("單位", XFont).Height * 1.6
            ' D is left blank, yet its height is still measured from "單位".
            .Range(Range1).Value = ""
        End With
        Range1 = "E" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            .Range(Range1).RowHeight = g.MeasureString("US$", XFont).Height * 1.6
            .Range(Range1).Value = "US$"
        End With
        Range1 = "F" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            .Range(Range1).RowHeight = g.MeasureString("金額", XFont).Height * 1.6
            .Range(Range1).Value = "金額"
        End With
        Range1 = "G" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            .Range(Range1).RowHeight = g.MeasureString("NT$", XFont).Height * 1.6
            .Range(Range1).Value = "NT$"
        End With
        Range1 = "H" & CStr(RowTrn)
        With oXL
            .Range(Range1).HorizontalAlignment = 3
            .Range(Range1).Font.Name = "標楷體"
            .Range(Range1).Font.Size = FONTSZ
            .Range(Range1).Font.Bold = False
            .Range(Range1).VerticalAlignment = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            .Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' H is written last, so "成本" sets the row's final height.
            .Range(Range1).RowHeight = g.MeasureString("成本", XFont).Height * 1.6
            .Range(Range1).Value = "成本"
        End With
        ' The page budget is reduced by a fixed long reference string rather than by the row
        ' height set above. If that string measures 18, PAGEREST falls by 28.8, and later rows
        ' rely on this remainder.
        PAGEREST = PAGEREST - (g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6)
    End Sub

End Class
