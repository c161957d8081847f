' Writes one record of Rs1 to an Excel sheet through oXL as a formatted block of rows.
' PftFldKindExcel reads the record's fields into FLD1 to FLD13 on its first pass. It then runs
' TtlLin passes, and each pass moves the shared row cursor RowTrn on and fills columns A to H with
' the same font, alignment, borders and row height. Before the call, Rs1 must be on a record and
' RowTrn, Rect and PAGEREST must hold their running values, because the routine only moves them on
' from what they hold.
Imports Microsoft.Office.Interop

Partial Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cell values for one record, kept at class level so they hold their values across loop
    ''' passes; FLD1 to FLD8 go to columns A to H.
    ''' </summary>
    Dim FLD1, FLD2, FLD3, FLD4, FLD5, FLD6, FLD7, FLD8, FLD9, FLD10, FLD11, FLD12, FLD13 As Object
    ''' <summary>
    ''' Font name used for every cell written below and for XFont.
    ''' </summary>
    Dim FONTNME As String
    Sub PftFldKindExcel()
        ' Nothing is written, and PAGEREST is left unchanged, unless MTIT is exactly the string
        ' "1".
        If MTIT = "1" Then
            FONTNME = "TIMES NEW ROMAN"
            ' XFont gets the same face, with FONTSZ converted to Single, while the cells receive
            ' FONTSZ as it is.
            XFont = New Font(FONTNME, CSng(FONTSZ))
            Dim Row As Object
            ' With TtlLin of 0 or less the body never runs, yet PAGEREST is still reduced after
            ' the loop.
            For Row = 1 To TtlLin
                ' Fields are loaded only on the first pass, so every later pass writes the values
                ' still held from row 1; columns E and G always receive empty strings.
                If Row = 1 Then

                    FLD1 = Rs1("NBR").Value
                    FLD2 = Rs1("DES1").Value
                    ' Quantity becomes whole-number text with no separators or leading zeros, so
                    ' 12.6 becomes "13" and zero becomes an empty string; the cell gets text, not
                    ' a number.
                    FLD3 = Format(Rs1("TQTY").Value, "########")
                    FLD4 = Rs1("UNIT").Value
                    FLD5 = ""
                    FLD6 = Rs1("TBUYAMT").Value
                    FLD7 = ""
                    FLD8 = Rs1("TCOST").Value
                    FLD9 = ""
                    FLD10 = ""
                    FLD11 = ""
                    FLD12 = ""
                    FLD13 = ""
                End If
                ' RowTrn is advanced before writing, so the first row written is the one after its
                ' value on entry; for example, 5 on entry writes row 6.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                ' Only column A gets a left edge, and together with each column's right edge this
                ' boxes the row on both sides.
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                ' On the final pass each column also gets a bottom edge, which closes the block
                ' under its last row.
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                ' RowHeight applies to the whole sheet row, so columns B to H set the same height
                ' again.
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD1

                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD2

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD3

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD4

                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD5


                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD6
                ' Display format only, and the stored value keeps its precision: 1234.5 shows as
                ' 1,234.50.
                oXL.Range(Range1).NumberFormat = "###,###,##0.00"

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD7

                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If Row = TtlLin Then oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD8
                ' One decimal place here, so 1234.56 shows as 1,234.6.
                oXL.Range(Range1).NumberFormat = "###,###,##0.0"

                ' Rect counts the rows written, one per pass, alongside RowTrn.
                Rect = Rect + 1
            Next
            ' PAGEREST drops by LINH once per call, not once per row written.
            PAGEREST = PAGEREST - LINH
        End If
    End Sub
End Class
