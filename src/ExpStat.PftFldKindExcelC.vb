' Writes one record from Rs3 into the worksheet behind oXL when MTIT is "1". It fills TtlLin
' consecutive rows across columns A to S and sets the font, alignment and borders of each cell.
' The nineteen FLD values are read and formatted only on the first pass, so every row written in
' one call carries the same values. The state shared with the rest of the form is RowTrn, which is
' advanced per row, Rect, which is counted per row, and PAGEREST, which is reduced once per call.
' Callers must have Rs3 on a record, oXL on a sheet and RowTrn on the last used row.
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    Public Sub PftFldKindExcelC()
        ' For any other MTIT value nothing is written, and RowTrn, Rect and PAGEREST keep their
        ' values.
        If MTIT = "1" Then
            FONTNME = "TIMES NEW ROMAN"
            XFont = New System.Drawing.Font(FONTNME, FONTSZ)
            ' If TtlLin is zero or negative the loop body never runs, yet PAGEREST is still
            ' reduced below.
            For V = 1 To TtlLin
                ' Loading only when V = 1 means later iterations reuse the same FLD values. For
                ' example, with TtlLin = 3 the same record appears in three rows.
                If V = 1 Then
                    FLD1 = Rs3!NBR.Value
                    FLD2 = Rs3!PINUMBER.Value
                    FLD3 = Rs3!CSTM.Value
                    FLD4 = Rs3!PINBR.Value
                    FLD5 = Rs3!DES1.Value
                    ' The trailing 0 keeps a zero quantity visible as "0", and fractions are
                    ' rounded, so 12.6 becomes "13".
                    FLD6 = Format(Rs3!QTY.Value, "#######0")
                    FLD7 = Rs3!UNIT.Value
                    FLD8 = Format(Rs3!QUP.Value, "#####0.00")
                    FLD9 = Rs3!FCTY.Value
                    FLD10 = Rs3!FCTYNBR.Value
                    FLD11 = Format(Rs3!CST.Value, "#####0.00")
                    ' This pattern has no required digit, so a zero QNTY formats to an empty
                    ' string and leaves column L blank.
                    FLD12 = Format(Rs3!QNTY.Value, "#####")
                    FLD13 = Format(Rs3!PACK.Value, "###0.00")
                    FLD14 = Format(Rs3!NW.Value, "##0.00")
                    FLD15 = Format(Rs3!GW.Value, "##0.00")
                    FLD16 = Rs3!BRAND.Value
                    FLD17 = Rs3!MODELA.Value
                    FLD18 = Rs3!MODELB.Value
                    FLD19 = Rs3!YEA.Value
                End If

                ' RowTrn is incremented before writing, so the first row written is the one after
                ' the caller's RowTrn.
                RowTrn = RowTrn + 1
                oXL.Range("A" & RowTrn, "R" & RowTrn).RowHeight = 15.2851

                ' The font name and size set here match XFont, and they apply to every cell in A:S
                ' of this row.
                oXL.Range("A" & RowTrn, "S" & RowTrn).Font.Name = FONTNME
                oXL.Range("A" & RowTrn, "S" & RowTrn).Font.Size = FONTSZ
                ' Text columns below use HorizontalAlignment 2, while the numeric columns F, H and
                ' K through O use 4.
                oXL.Range("A" & RowTrn, "S" & RowTrn).VerticalAlignment = 3
                ' Only the last row of the block gets a bottom edge, so a multi-row block is
                ' closed once at its end rather than ruled under each row.
                If V = TtlLin Then
                    oXL.Range("A" & RowTrn, "S" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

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
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD3

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD4

                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD5

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD6

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD7

                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                ' FLD8 already holds two decimals and is reformatted here with grouping and two
                ' decimals, so "1234.56" shows as "1,234.56".
                oXL.Range(Range1).Value = Format(FLD8, "###,###,##0.00")

                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range(Range1).Value = FLD9

                Range1 = "J" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD10

                Range1 = "K" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD11

                Range1 = "L" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Value = FLD12

                Range1 = "M" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD13

                Range1 = "N" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD14

                Range1 = "O" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD15

                Range1 = "P" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD16

                Range1 = "Q" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD17

                Range1 = "R" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD18

                Range1 = "S" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                oXL.Range(Range1).Value = FLD19

                ' Rect rises by one per row written, so after the loop it has grown by TtlLin.
                Rect = Rect + 1
            Next V
            ' LINH is subtracted once per call regardless of how many rows were written, so the
            ' remaining page space tracks blocks rather than rows.
            PAGEREST = PAGEREST - LINH
        End If
    End Sub

End Class
