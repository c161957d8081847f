' Writes a three-row report heading into the Excel sheet, but only when MTIT is "3". The rows are
' a large underlined title, a 10-point spacer and a line showing ExpTableStru.PINO and MODR.
' OptKind1 gives Chinese labels in 標楷體 merged across A–J, and OptKind0 gives English labels in
' Times New Roman merged across A–K. RowTrn is advanced before each row, and PAGEREST is reduced
' by each row's height.
Imports System.data.OleDb
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row cursor kept between calls; it holds the last row already written, so the first heading
    ''' row lands one below it.
    ''' </summary>
    Dim RowTrn As Double
    ''' <summary>
    ''' Corner addresses of the row being written, such as "A5" and "J5", rebuilt from RowTrn for
    ''' each row.
    ''' </summary>
    Dim Range1 As Object
    Dim Range2 As Object
    ''' <summary>
    ''' Excel application all ranges are written through; it must be assigned before ExcelTitle
    ''' runs.
    ''' </summary>
    Private oXL As Microsoft.Office.Interop.Excel.Application
    Sub ExcelTitle()
        ' For any other MTIT value nothing is written, and RowTrn and PAGEREST stay unchanged.
        If MTIT = "3" Then
            If OptKind1.Checked = True Then
                PIQTTLE = "未出貨明細表"
                XFont = New System.Drawing.Font("標楷體", 18)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                ' After merging, formatting and value are set through the merged area's top-left
                ' cell.
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                ' Title height is the measured text height scaled by 15/19.627, plus half again; a
                ' measured 19.627 gives 15 × 1.5 = 22.5.
                oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height * 15 / 19.627) * 1.5
                oXL.Range(Range1).Value = PIQTTLE
                ' PAGEREST is reduced by the same height given to the row, so it tracks the page
                ' space left.
                PAGEREST = PAGEREST - ((g.MeasureString(PIQTTLE, XFont).Height * 15 / 19.627) * 1.5)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                ' Spacer row of fixed height 10, subtracted from PAGEREST below.
                oXL.Range(Range1).RowHeight = 10
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = False
                oXL.Range(Range1).RowHeight = LINH
                ' Space(60) puts both labels in one merged cell with a wide gap between them.
                oXL.Range(Range1).Value = "訂單編號: " & Space(1) & ExpTableStru.PINO & Space(60) & "客戶訂單編號: " & Space(1) & MODR
                PAGEREST = PAGEREST - LINH
            End If
            ' Mirrors the block above with English labels, one more merged column and no bold on
            ' the two lower rows.
            If OptKind0.Checked = True Then
                PIQTTLE = "BACK ORDER LIST"
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 18
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height * 15 / 19.627) * 1.5
                oXL.Range(Range1).Value = PIQTTLE
                PAGEREST = PAGEREST - ((g.MeasureString(PIQTTLE, XFont).Height * 15 / 19.627) * 1.5)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).RowHeight = 10
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "K" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).Font.Underline = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "OUR P/I NO." & Space(1) & ExpTableStru.PINO & Space(60) & "YOUR ORDER NO.: " & Space(1) & MODR
                PAGEREST = PAGEREST - LINH
            End If

        End If
    End Sub
End Class
