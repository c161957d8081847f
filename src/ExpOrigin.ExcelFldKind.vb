' Writes body rows of an Excel report through the automation object oXL, one worksheet row per
' line across columns A to I. Each row has the same per-cell formatting: Times New Roman at
' FONTSZ, not bold, a fixed row height, top and bottom edges only on certain rows, and alternating
' left and right vertical edges. MTIT selects the mode: "1" writes TtlLin rows in a loop, and "2"
' writes a single row whose F and H cells depend on the PrtMdlr flag. Both modes read and update
' the shared fields RowTrn, PAGEREST and Range1. Each row calls ExcelFldKind2 before the FLD1 to
' FLD9 values are written, so anything those values depend on must be set by then.
Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws nothing unless MTIT is "1" or "2". Each written row advances RowTrn by one, so RowTrn
    ''' must already hold the last used sheet row before the call.
    ''' </summary>
    Public Sub ExcelFldKind()
        If MTIT = "1" Then
            ' xxi is a shared field and not a local variable, so its value after the loop is still
            ' visible to later code, including the mode "2" branch on a later call. With TtlLin =
            ' 0 the loop body never runs.
            For xxi = 1 To TtlLin
                ' Called at the start of every row, before any cell of that row is written, so the
                ' FLD values read below are the ones current after this call.
                ExcelFldKind2()
                ' The previous Font is disposed before it is replaced, so only one XFont instance
                ' is held at a time.
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Moves to the next sheet row. Range1 is rebuilt from the column letter and this
                ' row number for each cell, for example "A" & 12 gives "A12".
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                ' Borders(7) to Borders(10) are the left, top, bottom and right edges of the cell.
                ' Across the row, columns alternate between a right edge (A, C, E, G, I) and a
                ' left edge (B, D, F, H), so each inner boundary is drawn once. Column A's left
                ' edge and column I's right edge use style 9 instead of 1, which sets the outer
                ' sides of the table apart.
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                ' Only the row where xxi equals TtlLin - BndLin gets a bottom edge. For example,
                ' with TtlLin = 5 and BndLin = 1 the bottom line is under row 4, and row 5 has
                ' none.
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                ' The first row of the loop gets a top edge, so the block starts with a horizontal
                ' line.
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
                ' Every cell sets the same height. The same 15.2851 is subtracted from PAGEREST at
                ' the end of the row, so the two values must be changed together.
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD1
                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD2
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                ' FLD3 is written only on rows before TtlLin - BndLin. From that row on, column C
                ' is cleared. With TtlLin = 5 and BndLin = 1, rows 1 to 3 show FLD3, and rows 4
                ' and 5 show an empty C.
                If xxi < TtlLin - BndLin Then
                    oXL.Range(Range1).Value = FLD3
                Else
                    oXL.Range(Range1).Value = ""
                End If
                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD4
                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD5
                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD6
                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                ' The checked option button picks the number of decimals for column G. OptDci0
                ' gives none, OptDci1 one, OptDci3 three and OptDci4 four. The tests run in that
                ' order, so the first checked button wins.
                If OptDci0.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "##########"
                ElseIf OptDci1.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#######0.0"
                ElseIf OptDci3.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                ElseIf OptDci4.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "####0.0000"
                Else
                    ' If none of the tested buttons is checked, column G uses two decimals.
                    oXL.Range(Range1).NumberFormat = "######0.00"
                End If
                oXL.Range(Range1).Value = FLD7
                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD8
                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 9
                If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).NumberFormat = "######0.00"
                oXL.Range(Range1).Value = FLD9
                ' Takes one row height off the remaining page space. The caller can compare
                ' PAGEREST with the next row's height to decide when a page is full.
                PAGEREST = PAGEREST - 15.2851
                ' Rect counts rows only in this looped mode. The single-row mode below does not
                ' change it.
                Rect = Rect + 1
            Next
        End If
        ' Writes exactly one row and does not loop. The formatting matches the loop body, with two
        ' differences: columns F and H depend on PrtMdlr, and Rect is not incremented.
        If MTIT = "2" Then
            ' Same ordering rule as the loop: ExcelFldKind2 runs before any FLD value of this row
            ' is written.
            ExcelFldKind2()
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            ' No loop runs in this branch, so xxi keeps whatever value it held when this method
            ' was entered. The bottom and top edge tests, and the C column test, use that value.
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD1
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD2
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            ' Column C follows the same cutoff as the loop. FLD3 appears only while the current
            ' xxi is below TtlLin - BndLin.
            If xxi < TtlLin - BndLin Then
                oXL.Range(Range1).Value = FLD3
            Else
                oXL.Range(Range1).Value = ""
            End If
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD4
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).Value = FLD5
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            ' Column F shows FLD6 only when PrtMdlr is "Y". Otherwise it is cleared, so a row
            ' written with the flag off leaves F empty.
            If PrtMdlr = "Y" Then
                oXL.Range(Range1).Value = FLD6
            Else
                oXL.Range(Range1).Value = ""
            End If
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 1
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            If OptDci0.Checked = True Then
                oXL.Range(Range1).NumberFormat = "##########"
            ElseIf OptDci1.Checked = True Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            ElseIf OptDci3.Checked = True Then
                oXL.Range(Range1).NumberFormat = "#####0.000"
            ElseIf OptDci4.Checked = True Then
                oXL.Range(Range1).NumberFormat = "####0.0000"
            Else
                oXL.Range(Range1).NumberFormat = "######0.00"
            End If
            oXL.Range(Range1).Value = FLD7
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            ' Column H follows the same PrtMdlr test as column F. This is also where the flag is
            ' consumed.
            If PrtMdlr = "Y" Then
                oXL.Range(Range1).Value = FLD8
                ' Resetting PAGTRN and PrtMdlr to "N" means only the first mode "2" row after the
                ' flag is set to "Y" shows FLD6 and FLD8. Later calls leave F and H blank until
                ' other code sets PrtMdlr to "Y" again.
                PAGTRN = "N"
                PrtMdlr = "N"
            Else
                oXL.Range(Range1).Value = ""
            End If
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 9
            If xxi = TtlLin - BndLin Then oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            If xxi = 1 Then oXL.Range(Range1).Cells.Borders(8).LineStyle = 1
            oXL.Range(Range1).RowHeight = 15.2851
            oXL.Range(Range1).NumberFormat = "######0.00"
            oXL.Range(Range1).Value = FLD9
            ' PAGEREST is reduced by the same row height as in the loop, so the remaining space
            ' stays consistent whichever mode wrote the row.
            PAGEREST = PAGEREST - 15.2851
        End If
    End Sub

End Class
