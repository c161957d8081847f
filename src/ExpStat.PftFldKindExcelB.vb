' Writes a block of TtlLin detail rows into columns A to H of the Excel sheet held in oXL, but
' only when MTIT is "1". Values are copied from the current Rs3 record into the shared FLD fields.
' Each row is then given the font chosen here at size FONTSZ, per-cell borders and alignment, and
' filled from those fields. RowTrn must already point at the row before the block, and the method
' leaves RowTrn, Rect and PAGEREST updated for the next writer.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form
    Sub PftFldKindExcelB()
        Dim I As Object
        ' With TtlLin below 1 the loop body never runs, yet PAGEREST is still reduced by LINH.
        If MTIT = "1" Then
            FONTNME = "TIMES NEW ROMAN" : XFont = New Drawing.Font(FONTNME, FONTSZ)
            For I = 1 To TtlLin
                If I = 1 Then
                    ' The FLD values are loaded only on the first pass, so every later row in the
                    ' block writes the same values. Format with "########" gives a rounded whole
                    ' number with no separators: 1234.6 becomes "1235", and zero becomes an empty
                    ' string.
                    FLD1 = Rs3!NBR : FLD2 = Rs3!DES1 : FLD3 = Format(Rs3!TQTY, "########")
                    FLD4 = Rs3!UNIT : FLD5 = "" : FLD6 = Rs3!TBUYAMT : FLD7 = "" : FLD8 = Rs3!TCOST : FLD9 = ""
                    FLD10 = "" : FLD11 = "" : FLD12 = "" : FLD13 = ""
                End If

                ' RowTrn is advanced before writing, so on return it names the last row written.
                RowTrn = RowTrn + 1
                oXL.Range("A" & RowTrn, "H" & RowTrn).RowHeight = 15.2851
                oXL.Range("A" & RowTrn, "H" & RowTrn).Font.Name = FONTNME
                oXL.Range("A" & RowTrn, "H" & RowTrn).Font.Size = FONTSZ
                oXL.Range("A" & RowTrn, "H" & RowTrn).VerticalAlignment = 3
                ' Only the final row gets a bottom edge, which closes the block.
                If I = TtlLin Then oXL.Range("A" & RowTrn, "H" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1

                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range(Range1).Value = FLD1

                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD2

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD3

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD4

                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD5

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD6
                ' Shows thousands separators and two decimals, so 1234.5 appears as 1,234.50.
                oXL.Range(Range1).NumberFormat = "###,###,##0.00"

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD7

                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD8
                ' Shows one decimal, so 1234.56 appears as 1,234.6.
                oXL.Range(Range1).NumberFormat = "###,###,##0.0"
                ' Counts every written row.
                Rect = Rect + 1
            Next I
            ' Page space drops by LINH once for the whole block, not once per row.
            PAGEREST = PAGEREST - LINH
        End If
    End Sub
End Class
