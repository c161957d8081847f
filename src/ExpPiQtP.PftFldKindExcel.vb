' When MTIT is "1", writes one item record from the Rs1 recordset into the open Excel sheet
' through oXL, across columns A to M and over TtlLin rows. On the first loop pass the FLD1 to
' FLD13 fields are filled from Rs1 and the form's option buttons. That pass also picks a currency
' rate and a measure rate and computes a profit percent and amount from the M-prefixed values.
' Every pass advances RowTrn and writes the FLD fields with fonts and borders, so later passes
' reuse what the first pass left there. The caller must position Rs1 and open oXL, and must set
' RowTrn, TtlLin, FONTSZ and the M-prefixed inputs beforehand.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Public Sub PftFldKindExcel()
        ' Any other MTIT value writes nothing and leaves RowTrn and Rect unchanged.
        If MTIT = "1" Then
            FONTNME = "TIMES NEW ROMAN"
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' If TtlLin is below 1 the loop body never runs, so no row is written and Rect is not
            ' advanced.
            For xxi = 1 To TtlLin
                If xxi = 1 Then
                    ' The record number gets a trailing period, so an ITMREC of 12 becomes "12.".
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    ' The OptNbr buttons choose which number fields go to columns B and C.
                    ' OptNbr10 leaves both blank, and when no button is checked the Else branch
                    ' puts PINBR alone in B.
                    If OptNbr10.Checked = True Then
                        FLD2 = "" : FLD3 = ""
                    ElseIf OptNbr1.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value : FLD3 = ""
                    ElseIf OptNbr2.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value : FLD3 = ""
                    ElseIf OptNbr3.Checked = True Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value : FLD3 = ""
                    ElseIf OptNbr4.Checked = True Then
                        FLD2 = Rs1.Fields("PINBR").Value : FLD3 = Rs1.Fields("NBR").Value
                    ElseIf OptNbr5.Checked = True Then
                        FLD2 = Rs1.Fields("PINBR").Value : FLD3 = Rs1.Fields("OURNBR").Value
                    ElseIf OptNbr6.Checked = True Then
                        FLD2 = Rs1.Fields("PINBR").Value : FLD3 = Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr7.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value : FLD3 = Rs1.Fields("OURNBR").Value
                    ElseIf OptNbr8.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value : FLD3 = Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr9.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value : FLD3 = Rs1.Fields("FCTYNBR").Value
                    Else
                        FLD2 = Rs1.Fields("PINBR").Value : FLD3 = ""
                    End If
                    FLD4 = Format(Rs1.Fields("QTY").Value, "#######")
                    FLD5 = Format(Rs1.Fields("OUP").Value, "####0.0000")
                    FLD6 = Format(Rs1.Fields("OPICST").Value, "#####0.000")
                    FLD7 = Rs1.Fields("PPINO").Value
                    ' The OptDci buttons set how many decimals QUP shows, and the Else covers
                    ' every other case with two. For example, 12.5 shows as "12.50" by default and
                    ' as "12.500" under OptDci3.
                    If OptDci0.Checked = True Then
                        FLD8 = Format(Rs1.Fields("QUP").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD8 = Format(Rs1.Fields("QUP").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD8 = Format(Rs1.Fields("QUP").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD8 = Format(Rs1.Fields("QUP").Value, "####0.0000")
                    Else
                        FLD8 = Format(Rs1.Fields("QUP").Value, "######0.00")
                    End If
                    ' The comparison trims CSTDLR, but the untrimmed code is what gets prefixed,
                    ' so a code "X" other than LocUseDolr turns a cost of 3.5 into "X3.500".
                    If Trim(Rs1.Fields("CSTDLR").Value) <> LocUseDolr Then
                        FLD9 = Rs1.Fields("CSTDLR").Value & Format(Rs1.Fields("PICST").Value, "#####0.000")
                    Else
                        FLD9 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                    End If

                    ' This format shows two to four decimals: 1.5 becomes "1.50" and 1.23456
                    ' becomes "1.2346".
                    FLD10 = Format(Rs1.Fields("MEA").Value, "#0.00##") : FLD11 = Rs1.Fields("FCTY").Value


                    ' Chooses the currency rate used in the cost terms below. A blank CSTDLR means
                    ' the local currency at rate 1. Otherwise a nonzero CRUSD on the record wins,
                    ' then the RATE found in Rs100, and finally 1 when the lookup fails.
                    If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                        PiQtMfaDlr = (Rs1.Fields("CSTDLR").Value)
                        If Rs1.Fields("CRUSD").Value <> 0 Then
                            PiQtMfaRate = (Rs1.Fields("CRUSD").Value)
                        Else
                            ' Requery refreshes Rs100 before the lookup. The Index must be set
                            ' before Seek, which finds the first row whose DLR equals the trimmed
                            ' code and leaves EOF true when none matches.
                            Rs100.Requery()
                            Rs100.Index = "DLR" : Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), ADODB.SeekEnum.adSeekFirstEQ)
                            If Rs100.EOF = False Then
                                PiQtMfaRate = (Rs100.Fields("RATE").Value)
                            Else
                                PiQtMfaRate = 1
                            End If
                        End If
                    Else
                        PiQtMfaDlr = LocUseDolr
                        PiQtMfaRate = 1
                    End If

                    ' The measure rate converts between the item's unit code in CFTCBM and the
                    ' freight unit in FRTCAC. It is 1 when both are "2" or both are not "2",
                    ' CbmToCftRate when only the item is "2", and CftToCbmRate when only FRTCAC is
                    ' "2". A blank CFTCBM is treated as "1" with rate 1.
                    If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                        PiQtMFaMea = (Rs1.Fields("CFTCBM").Value)
                        If Rs1.Fields("CFTCBM").Value = "2" Then
                            If FRTCAC = "2" Then
                                PiQtMeaRate = 1
                            Else
                                PiQtMeaRate = CbmToCftRate
                            End If
                        Else
                            If FRTCAC = "2" Then
                                PiQtMeaRate = CftToCbmRate
                            Else
                                PiQtMeaRate = 1
                            End If
                        End If
                    Else
                        PiQtMFaMea = "1"
                        PiQtMeaRate = 1
                    End If

                    ' MFRT is scaled by the measure rate, so freight per unit below becomes
                    ' PiQtUseMfrt * MMEA.
                    PiQtUseMfrt = MFRT * PiQtMeaRate

                    ' MPIC and MQRAT are divisors in every branch and MQUP is a divisor in the
                    ' last one, so a zero in any of them leaves both result columns blank instead
                    ' of dividing.
                    If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
                        ' MCAC "1" gives a markup on converted cost C = MPIC * PiQtMfaRate /
                        ' MQRAT, after taking OTEXPN percent off MQUP. With MQUP 10, OTEXPN 5,
                        ' MPIC 40, rate 1 and MQRAT 5, C is 8 and the net price is 9.5, so OPFT is
                        ' 1.5 * 100 / 8 = 18.75. SAMT works from the unrounded percent as 0.1875 *
                        ' 10 * QTY, which gives 187.50 for a QTY of 100.
                        If MCAC = "1" Then
                            OPFT = Format((((((MQUP) - ((MQUP * OTEXPN) / 100)) - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)), "#0.00")
                            SAMT = Format((((((((MQUP) - ((MQUP * OTEXPN) / 100)) - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)) / 100) * MQUP) * Rs1.Fields("QTY").Value, "######0.00")
                        ElseIf MCAC = "2" Then
                            ' MCAC "2" also subtracts freight F = PiQtUseMfrt * MMEA but still
                            ' divides by C alone. With F = 0.5 in the example above, OPFT is (9.5
                            ' - 0.5 - 8) * 100 / 8 = 12.50.
                            OPFT = Format((((((MQUP) - ((MQUP * OTEXPN) / 100) - ((PiQtUseMfrt * MMEA)) - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT))), "#0.00")
                            SAMT = Format((((((((MQUP) - ((MQUP * OTEXPN) / 100) - ((PiQtUseMfrt * MMEA)) - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / ((MPIC * PiQtMfaRate) / MQRAT)) / 100) * MQUP) * Rs1.Fields("QTY").Value), "######0.00")
                        ElseIf MCAC = "3" Then
                            ' MCAC "3" divides by cost plus freight, so the same example gives 1 *
                            ' 100 / 8.5 = 11.76.
                            OPFT = Format(((((MQUP) - ((MQUP * OTEXPN) / 100) - ((PiQtUseMfrt * MMEA)) - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / (((MPIC * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * MMEA))), "#0.00")
                            SAMT = Format((((((((MQUP) - ((MQUP * OTEXPN) / 100) - ((PiQtUseMfrt * MMEA)) - ((MPIC * PiQtMfaRate) / MQRAT)) * 100) / (((MPIC * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * MMEA))) / 100) * MQUP) * Rs1.Fields("QTY").Value), "######0.00")
                        Else
                            ' Any other MCAC gives a margin on selling price, net minus (C + F)
                            ' over MQUP. The example gives (9.5 - 8.5) / 10 * 100 = 10.00, and
                            ' SAMT is then 10 / 100 * 10 * QTY.
                            OPFT = Format(((((MQUP) - ((MQUP * OTEXPN) / 100)) - (((MPIC * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP) * 100, "#0.00")
                            SAMT = Format((((((((MQUP) - ((MQUP * OTEXPN) / 100)) - (((MPIC * PiQtMfaRate) / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP) * 100) / 100) * MQUP) * Rs1.Fields("QTY").Value, "######0.00")
                        End If
                    Else
                        OPFT = "" : SAMT = ""
                    End If
                    FLD12 = OPFT : FLD13 = SAMT

                End If
                ' RowTrn is advanced before writing, so the caller leaves it on the row above the
                ' block, and on return it points at the last written row.
                RowTrn = RowTrn + 1

                ' Each column repeats the same pattern: alignment, font, borders, fixed row height
                ' and then the value.
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                ' Column A's left edge and column M's right edge get a different line style from
                ' the inner right edges, which frames the block.
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9

                ' Only the last row of the block gets a continuous bottom edge, which closes the
                ' frame under the final line.
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD1
                '---------
                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                ' Fld2Nbr forces leading zeros on column B. "NUM5" pads a number to at least five
                ' digits, so 42 shows as "00042", and "NUM" pads to one digit. Any other value
                ' leaves the cell's format as it was.
                If Fld2Nbr = "NUM5" Then
                    oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                ElseIf Fld2Nbr = "NUM4" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                ElseIf Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                ElseIf Fld2Nbr = "NUM2" Then
                    oXL.Range(Range1).Cells.NumberFormat = "00####################"
                ElseIf Fld2Nbr = "NUM" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                End If
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                ' Columns B and C are written through Characters.Text, whereas the other columns
                ' assign Value.
                oXL.Range(Range1).Characters.Text = FLD2
                '--------
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                ' Column C follows the same leading-zero rule as B, driven by Fld3Nbr instead.
                If Fld3Nbr = "NUM5" Then
                    oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                ElseIf Fld3Nbr = "NUM4" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                ElseIf Fld3Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                ElseIf Fld3Nbr = "NUM2" Then
                    oXL.Range(Range1).Cells.NumberFormat = "00####################"
                ElseIf Fld3Nbr = "NUM" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                End If

                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Characters.Text = FLD3


                '---------

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                ' Column D receives the quantity string formatted without decimals.
                oXL.Range(Range1).Value = FLD4
                '-------
                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD5
                '------------

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD6
                '---------

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                ' FLD7 is the raw PPINO value, written unformatted and left aligned like the text
                ' columns B, C and K.
                oXL.Range(Range1).Value = FLD7


                '---------
                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD8

                '---------
                Range1 = "I" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD9
                '---------
                Range1 = "J" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD10
                '-----------
                Range1 = "K" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD11
                '---------
                Range1 = "L" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                ' Column L takes the profit percent, or a blank when the zero guard above skipped
                ' the calculation.
                oXL.Range(Range1).Value = FLD12
                '----
                Range1 = "M" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                ' Column M mirrors column A by swapping its left and right edge styles, so it
                ' closes the frame on the right.
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 3
                If xxi = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                End If
                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD13

                ' Rect advances once per call, on the last pass, so it counts written blocks
                ' rather than rows.
                If xxi = TtlLin Then
                    Rect = Rect + 1
                End If
            Next
        End If
    End Sub

End Class
