' Writes one header row of a billing-detail sheet into an Excel worksheet through the shared
' interop object oXL, with labels OEM No., YOUR No., DESCRIPTION, QT'Y, a blank cell, US$ and
' AMOUNT in columns A to G. Its state lives in fields of the partial form: RowTrn is the current
' sheet row, XFont and g measure text for row heights, and PAGEREST tracks the page space left.
' Callers must set up oXL, g, FONTSZ and RowTrn first, and must place the data rows after this
' call.
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.FileIO
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Math

Imports System.Data.SqlClient '用此才可使用「Microsoft by MSDN」語法

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

#Region " SBM 製表 EXCEL "
#Region " Excel標題 "

    ''' <summary>
    ''' Takes no arguments and returns nothing; all effects go to the worksheet and to the fields
    ''' RowTrn, XFont and PAGEREST.
    ''' </summary>
    Sub PftClmTleExcelVelnetro() '列印帳單明細表

        ' Moves to the row below the last one written, so RowTrn points at the header row for
        ' every cell below and for any caller that writes data next.
        RowTrn += 1

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        ' Frees the previous font before it is replaced, so repeated calls do not leave GDI font
        ' handles open.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", FONTSZ)
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' RowHeight applies to the whole row, so each later column overwrites this value and the
        ' height set in column G is the one that remains; for example, a measured height of 20
        ' gives 32.
        oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 1.6
        oXL.Range(Range1).Value() = "OEM No."

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        ' The same font is rebuilt here, and columns C to G then measure with this instance
        ' without recreating it.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", FONTSZ)
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 1.6
        oXL.Range(Range1).Value() = "YOUR No."

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        ' Columns C and D set no left edge, so each of their left borders comes from the right
        ' edge of the column before them.
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Height is measured from the NBRATLE1 field's text rather than from the label, but the
        ' label is what is written to the cell.
        oXL.Range(Range1).RowHeight = g.MeasureString(CStr(NBRATLE1), XFont).Height * 1.6
        oXL.Range(Range1).Value() = "DESCRIPTION"


        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString(CStr(NBRBTLE1), XFont).Height * 1.6
        oXL.Range(Range1).Value() = "QT'Y"


        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("UNIT", XFont).Height * 1.6
        ' Column E header stays empty; "UNIT" above is used only to measure the row height.
        oXL.Range(Range1).Value() = ""

        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("US$", XFont).Height * 1.6
        oXL.Range(Range1).Value() = "US$"

        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = g.MeasureString("AMOUNT", XFont).Height * 1.6
        oXL.Range(Range1).Value() = "AMOUNT"

        ' Charges the page budget for this header row with the same height formula (measured
        ' height times 1.6) that was used to size the row, so later page-break checks against
        ' PAGEREST count it.
        PAGEREST -= g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6

    End Sub

#End Region

#End Region

End Class
