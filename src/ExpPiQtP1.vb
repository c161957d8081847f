' Writes one record from the open recordset Rs1 as one row, columns A to H, of the Excel sheet
' reached through oXL. It uses class-level state that the caller must prepare first: Rs1
' positioned on the record, oXL open, FONTNME and FONTSZ set, and RowTrn at the last row written.
' Option buttons on the form choose the number in column A and which one or two number fields fill
' columns B and C. TtlLin decides whether measure and weight values are written and whether the
' row gets a bottom border. Each call advances RowTrn and Rect, adds to the running totals TTMEA
' and TTGW, and takes the row height off PAGEREST.
Imports Microsoft.Office.Interop

Partial Public Class ExpPiQtP
    Inherits Form

    ''' <summary>
    ''' Text values are built into FLD1 to FLD8 first, then written cell by cell, so each column's
    ''' value is settled before any formatting is applied.
    ''' </summary>
    Sub PiMeaGwFldExcel()
        ' The same height is taken off PAGEREST at the end, so a row's height and its page-space
        ' cost stay equal.
        LINH = 15.2851
        ' Incrementing before writing means RowTrn names the row just filled once the method
        ' returns.
        RowTrn = RowTrn + 1
        ' Column A shows CSREC or ITMREC with a trailing dot, so record 12 becomes "12.".
        If OptIndex1.Checked = True Then
            FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
        Else
            FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
        End If
        ' OptNbr10 leaves both number columns blank. OptNbr1 to OptNbr3 fill only column B.
        ' OptNbr4 to OptNbr9 fill B and C with a pair of fields. When no listed button is checked,
        ' PINBR alone goes to column B.
        If OptNbr10.Checked = True Then
            FLD2 = ""
            FLD3 = ""
        Else
            If OptNbr1.Checked = True Then
                FLD2 = Rs1.Fields("NBR").Value
                FLD3 = ""
            Else
                If OptNbr2.Checked = True Then
                    FLD2 = Rs1.Fields("OURNBR").Value
                    FLD3 = ""
                Else
                    If OptNbr3.Checked = True Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                    Else
                        If OptNbr4.Checked = True Then
                            FLD2 = Rs1.Fields("PINBR").Value
                            FLD3 = Rs1.Fields("NBR").Value
                        Else
                            If OptNbr5.Checked = True Then
                                FLD2 = Rs1.Fields("PINBR").Value
                                FLD3 = Rs1.Fields("OURNBR").Value
                            Else
                                If OptNbr6.Checked = True Then
                                    FLD2 = Rs1.Fields("PINBR").Value
                                    FLD3 = Rs1.Fields("FCTYNBR").Value
                                Else
                                    If OptNbr7.Checked = True Then
                                        FLD2 = Rs1.Fields("NBR").Value
                                        FLD3 = Rs1.Fields("OURNBR").Value
                                    Else
                                        If OptNbr8.Checked = True Then
                                            FLD2 = Rs1.Fields("NBR").Value
                                            FLD3 = Rs1.Fields("FCTYNBR").Value
                                        Else
                                            If OptNbr9.Checked = True Then
                                                FLD2 = Rs1.Fields("OURNBR").Value
                                                FLD3 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                FLD2 = Rs1.Fields("PINBR").Value
                                                FLD3 = ""
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        ' Counts the leading zeros of a numeric FLD2, checking the longest run first so the
        ' largest match wins. For "000123", the first five and first four characters fail, "000"
        ' matches, and the result is NUM3. Values that are not numeric, or have no leading zero,
        ' become CHR.
        If IsNumeric((FLD2)) = True Then
            If Trim(Mid$(FLD2, 1, 5)) = "00000" Then
                ExpTableStru.Fld2Nbr = "NUM5"
            ElseIf Trim(Mid$(FLD2, 1, 4)) = "0000" Then
                ExpTableStru.Fld2Nbr = "NUM4"
            ElseIf Trim(Mid$(FLD2, 1, 3)) = "000" Then
                ExpTableStru.Fld2Nbr = "NUM3"
            ElseIf Trim(Mid$(FLD2, 1, 2)) = "00" Then
                ExpTableStru.Fld2Nbr = "NUM2"
            ElseIf Trim(Mid$(FLD2, 1, 1)) = "0" Then
                ExpTableStru.Fld2Nbr = "NUM"
            Else
                ExpTableStru.Fld2Nbr = "CHR"
            End If
        Else
            ExpTableStru.Fld2Nbr = "CHR"
        End If
        ' Same leading-zero classification as for FLD2, applied to the column C value.
        If IsNumeric((FLD3)) = True Then
            If Trim(Mid$(FLD3, 1, 5)) = "00000" Then
                ExpTableStru.Fld3Nbr = "NUM5"
            ElseIf Trim(Mid$(FLD3, 1, 4)) = "0000" Then
                ExpTableStru.Fld3Nbr = "NUM4"
            ElseIf Trim(Mid$(FLD3, 1, 3)) = "000" Then
                ExpTableStru.Fld3Nbr = "NUM3"
            ElseIf Trim(Mid$(FLD3, 1, 2)) = "00" Then
                ExpTableStru.Fld3Nbr = "NUM2"
            ElseIf Trim(Mid$(FLD3, 1, 1)) = "0" Then
                ExpTableStru.Fld3Nbr = "NUM"
            Else
                ExpTableStru.Fld3Nbr = "CHR"
            End If
        Else
            ExpTableStru.Fld3Nbr = "CHR"
        End If
        ' The raw QTY is kept as trimmed text for column D, while the products below use the
        ' field's numeric value.
        FLD4 = Trim(Rs1.Fields("QTY").Value)
        ' Measure, weight and their products are filled, and added to the totals, only when TtlLin
        ' is 0 or 1. For MEA 0.125 and QTY 4, FLD5 is "0.125" and FLD6 is "0.5", and TTMEA grows
        ' by 0.5. Each total is re-formatted to two decimals after every addition. Any larger
        ' TtlLin blanks these columns, with FLD7 as six spaces.
        If TtlLin <= 1 Then
            FLD5 = Format(Rs1.Fields("MEA").Value, "#0.000#")
            FLD6 = Format(Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value, "###0.##")
            TTMEA = Format(TTMEA + (Rs1.Fields("MEA").Value * Rs1.Fields("QTY").Value), "###,##0.00")
            FLD7 = Format(Rs1.Fields("GW").Value, "##0.00")
            FLD8 = Format(Rs1.Fields("GW").Value * Rs1.Fields("QTY").Value, "####0.##")
            TTGW = Format(TTGW + (Rs1.Fields("GW").Value * Rs1.Fields("QTY").Value), "###,##0.00")
        Else
            FLD5 = ""
            FLD6 = ""
            FLD7 = Space(6)
            FLD8 = ""
        End If
        ' Every column below repeats the same pattern: alignment, font from FONTNME and FONTSZ,
        ' non-bold, vertical alignment, right border, row height, then the value.
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The bottom border is drawn only when TtlLin is exactly 0, a narrower test than the
        ' TtlLin <= 1 that controls the measure and weight values.
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' Each NUM class gets a number format whose leading zeros fix a minimum digit count. No
        ' format is set for CHR, so the cell keeps whatever format it already has.
        If ExpTableStru.Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If ExpTableStru.Fld2Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If ExpTableStru.Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If ExpTableStru.Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If ExpTableStru.Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Text = FLD2
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' Column C gets the same zero-count formats, driven by Fld3Nbr.
        If ExpTableStru.Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If ExpTableStru.Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If ExpTableStru.Fld3Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If ExpTableStru.Fld3Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If ExpTableStru.Fld3Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Text = FLD3
        ' Column D holds the quantity and, unlike B and C, has no number format set.
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Text = FLD4
        ' Column E gets a left border as well as a right one, matching column A's edges, with the
        ' per-unit measure inside.
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD5
        ' Column F holds the measure times quantity, blank unless TtlLin is 0 or 1.
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD6
        ' Column G holds the per-unit gross weight, or six spaces when TtlLin is above 1.
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD7
        ' Column H holds the gross weight times quantity, the amount added to TTGW above.
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        If TtlLin = 0 Then
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD8
        ' Rect counts rows written, and PAGEREST drops by the height given to this row.
        Rect = Rect + 1
        PAGEREST -= 15.2851
    End Sub
End Class
