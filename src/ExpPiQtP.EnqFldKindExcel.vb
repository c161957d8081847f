' Fills the worksheet rows for one item held in the current record of the ADODB recordset Rs1,
' with one Excel row per printed line of that item. For each line it loads the shared text slots
' FLD1 to FLD10 from the record and from the form's option buttons. It then writes FLD1 to FLD8
' and FLD10 into columns A to J of the row after RowTrn, through the range object oXL. The slots,
' RowTrn, Rect, PAGEREST and xxi all live outside the method, so the caller must set TtlLin,
' BndLin, MTIT, LINH and FONTSZ and position Rs1 before calling. With MTIT "1" the method walks
' every line of the item itself; with MTIT "2" it emits only the line numbered by the current xxi.
Imports ADODB
Imports Microsoft.Office.Interop

Partial Public Class ExpPiQtP
    Inherits Form

    ''' <summary>
    ''' Only reads the current record of Rs1 and never moves it. TtlLin is how many worksheet lines
    ''' the item takes, and BndLin is how many lines at the bottom hold brand and model text instead
    ''' of description. RowTrn must hold the last row already used, because each emitted line
    ''' advances it before writing. An MTIT value other than "1" or "2" makes the call do nothing.
    ''' </summary>
    Sub EnqFldKindExcel()
        ' Loop mode: one call writes every line of the item, with xxi running from 1 to TtlLin.
        ' When TtlLin is 0 or less the loop body never runs and no row is written.
        If MTIT = "1" Then
            For xxi = 1 To TtlLin
                ' Only the first item line fills the index and reference-number slots. Every later
                ' line starts from whatever these slots hold and then clears or overwrites them
                ' below.
                Select Case xxi
                    Case 1
                        ' The index is CSREC or ITMREC, followed by a period. ITMREC first goes
                        ' through the "####" pattern, so 12 becomes "12.".
                        If OptIndex1.Checked Then
                            FLD1 = Rs1.Fields("CSREC").Value & "."
                        Else
                            ' The "####" pattern adds no padding, so the width of the index
                            ' follows the number of digits.
                            FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                        End If

                        ' The reference-number options are tested in a fixed order, and the first
                        ' checked one wins by jumping to r1. OptNbr10 blanks both columns, and
                        ' OptNbr1 to OptNbr3 fill column B alone. OptNbr4 to OptNbr9 fill B and C
                        ' with a pair of fields; for example, OptNbr5 gives B = PINBR and C =
                        ' OURNBR.
                        If OptNbr10.Checked Then
                            FLD2 = ""
                            FLD3 = ""
                            GoTo r1
                        End If

                        If OptNbr1.Checked Then
                            FLD2 = Rs1.Fields("NBR").Value
                            FLD3 = ""
                            GoTo r1
                        End If
                        If OptNbr2.Checked Then
                            FLD2 = Rs1.Fields("OURNBR").Value
                            FLD3 = ""
                            GoTo r1
                        End If
                        If OptNbr3.Checked Then
                            FLD2 = Rs1.Fields("FCTYNBR").Value
                            FLD3 = ""
                            GoTo r1
                        End If
                        If OptNbr4.Checked Then
                            FLD2 = Rs1.Fields("PINBR").Value
                            FLD3 = Rs1.Fields("NBR").Value
                            GoTo r1
                        End If
                        If OptNbr5.Checked Then
                            FLD2 = Rs1.Fields("PINBR").Value
                            FLD3 = Rs1.Fields("OURNBR").Value
                            GoTo r1
                        End If
                        If OptNbr6.Checked Then
                            FLD2 = Rs1.Fields("PINBR").Value
                            FLD3 = Rs1.Fields("FCTYNBR").Value
                            GoTo r1
                        End If
                        If OptNbr7.Checked Then
                            FLD2 = Rs1.Fields("NBR").Value
                            FLD3 = Rs1.Fields("OURNBR").Value
                            GoTo r1
                        End If
                        If OptNbr8.Checked Then
                            FLD2 = Rs1.Fields("NBR").Value
                            FLD3 = Rs1.Fields("FCTYNBR").Value
                            GoTo r1
                        End If
                        If OptNbr9.Checked Then
                            FLD2 = Rs1.Fields("OURNBR").Value
                            FLD3 = Rs1.Fields("FCTYNBR").Value
                            GoTo r1
                        End If
                        ' Reached only when no OptNbr option is checked: column B gets PINBR and
                        ' column C stays empty.
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = ""
r1:
                        '-------------------------------------------------------
                        ' PRIMER RENGLON
                        '-------------------------------------------------------
                        If OptWord1.Checked Then
                            ' OptWord1 selects the DES family of description columns, and
                            ' otherwise DESP is used. The same choice builds DESVAR1 for the later
                            ' lines.
                            FLD4 = Trim(Rs1.Fields("DES1").Value)
                        Else
                            FLD4 = Trim(Rs1.Fields("DESP1").Value)
                        End If

                        ' A one-line item puts its quantity, unit, cost and packing on this first
                        ' row. For a longer item this row carries only the index, the numbers and
                        ' the first description, and the figure slots are blanked. In that case
                        ' FLD7 and FLD9 get six spaces instead of empty strings.
                        If TtlLin <= 1 Then
                            ' OptPSRec2 suppresses the quantity. Otherwise QTY is printed through
                            ' the "#######" pattern, so it shows no decimals.
                            If OptPSRec2.Checked Then
                                FLD5 = ""
                            Else
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                            End If
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ""
                            ' CSTPON "B" leaves the cost column empty. Otherwise a CaseType of
                            ' "ST" takes the cost from PICST, and any other case type takes it
                            ' from CST.
                            If CSTPON = "B" Then
                                FLD8 = ""
                            Else
                                If ProSinMdl01.CaseType = "ST" Then
                                    ' A null or zero cost prints as blank. OptDci0, 1, 3 and 4
                                    ' give 0, 1, 3 or 4 decimals, and no checked option means 2.
                                    ' For example, a cost of 12.5 becomes "12.5" with OptDci1,
                                    ' "12.500" with OptDci3 and "12.50" by default. Column H later
                                    ' gets the matching number format.
                                    If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                        If OptDci0.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
                                        ElseIf OptDci1.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
                                        ElseIf OptDci3.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                                        ElseIf OptDci4.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
                                        End If
                                    Else
                                        FLD8 = ""
                                    End If
                                Else
                                    ' Same null-or-zero test and the same decimal choice as the
                                    ' PICST branch, applied to CST.
                                    If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                                        If OptDci0.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                        ElseIf OptDci1.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                        ElseIf OptDci3.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                        ElseIf OptDci4.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    Else
                                        FLD8 = ""
                                    End If
                                End If
                            End If
                            FLD9 = ""
                            ' Packing text is built only when QNTY and PACK are both non-null and
                            ' non-zero. On this one-line path it holds just those two values: QNTY
                            ' 24 and PACK 1.5 give "24/1.500". The other figure rows also append
                            ' the NW and GW weights.
                            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000")
                            Else
                                FLD10 = ""
                            End If
                        Else
                            ' Blanks the figure slots, so this description-only first row carries
                            ' no figures left over from an earlier line or item.
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        End If
                End Select

                ' Any non-zero BndLin switches to the RP2 layout, which keeps the last BndLin
                ' lines for brand and model text. With BndLin 0, every line after the first is a
                ' description line.
                If BndLin <> 0 Then GoTo RP2
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""

                    If OptWord1.Checked Then DESVAR1 = "DES" & Format(xxi, "##") Else DESVAR1 = "DESP" & Format(xxi, "##")
                    ' When this description is null or blank, none of FLD4 to FLD10 is reassigned.
                    ' The row is then written with the values the previous line left in those
                    ' slots.
                    If (Not IsDBNull(Rs1.Fields(DESVAR1).Value)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Intermediate lines keep the figure columns blank. The last line, where
                        ' xxi equals TtlLin, prints its own description and also carries the
                        ' quantity, unit, cost and packing.
                        If xxi < TtlLin Then
                            FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                            If OptPSRec2.Checked Then
                                FLD5 = ""
                            Else
                                FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                            End If
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ""
                            If CSTPON = "B" Then
                                FLD8 = ""
                            Else
                                If ProSinMdl01.CaseType = "ST" Then
                                    If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                        If OptDci0.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
                                        ElseIf OptDci1.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
                                        ElseIf OptDci3.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                                        ElseIf OptDci4.Checked Then
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
                                        End If
                                    Else
                                        FLD8 = ""
                                    End If
                                Else
                                    If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                                        If OptDci0.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                        ElseIf OptDci1.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                        ElseIf OptDci3.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                        ElseIf OptDci4.Checked Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    Else
                                        FLD8 = ""
                                    End If
                                End If
                            End If
                            FLD9 = ""
                            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                                ' The packing text here also appends NW and GW with two decimals
                                ' each. For example, QNTY 24, PACK 1.5, NW 12.3 and GW 13 give
                                ' "24/1.500/12.30/13.00".
                                FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                            Else
                                FLD10 = ""
                            End If
                        End If
                    End If
                End If
                ' Jumps past the RP2 branch, which applies only when BndLin is non-zero.
                GoTo fp
RP2:
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""

                    If OptWord1.Checked Then DESVAR1 = "DES" & Format(xxi, "##") Else DESVAR1 = "DESP" & Format(xxi, "##")
                    ' A null or blank description again leaves all slots from FLD4 on as the
                    ' previous line set them.
                    If (Not IsDBNull(Rs1.Fields(DESVAR1).Value)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' In this layout, description lines set FLD7 and FLD9 to empty strings
                        ' rather than the six spaces used by the BndLin 0 layout.
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = ""
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                    End If
                End If
                '-------------------------------------------------------
                Select Case xxi
                    ' Brand rows never show the index or reference numbers. When TtlLin minus
                    ' BndLin is below 1, this also catches the first line: TtlLin 1 with BndLin 1
                    ' clears the index set above, and the brand text then replaces the
                    ' description.
                    Case Is > (TtlLin - BndLin)
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                End Select
                '-------------------------------------------------------
                If xxi = (TtlLin - BndLin + 1) Then
                    ' This is the first brand row, item line TtlLin minus BndLin plus 1. With a
                    ' single brand row, the brand, both models and the year share this row,
                    ' separated by spaces, and it also takes every figure. The & "" on MODELA,
                    ' MODELB and YEA turns a null into an empty piece, which leaves a doubled
                    ' space in the joined text.
                    If BndLin = 1 Then
                        FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "") & " " & Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
                        If OptPSRec2.Checked Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        End If
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ""
                        If CSTPON = "B" Then
                            FLD8 = ""
                        Else
                            If ProSinMdl01.CaseType = "ST" Then
                                If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
                                    ElseIf OptDci1.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
                                    End If
                                Else
                                    FLD8 = ""
                                End If
                            Else
                                If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                    ElseIf OptDci1.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                Else
                                    FLD8 = ""
                                End If
                            End If
                        End If
                        FLD9 = ""
                        If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                        Else
                            FLD10 = ""
                        End If
                    End If
                    ' With two brand rows, this row holds only the brand and MODELA. Its figure
                    ' slots keep what the previous line set, and the figures go on the second
                    ' brand row.
                    If BndLin = 2 Then
                        FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "")
                    End If
                End If
                If xxi = (TtlLin - BndLin + 2) Then
                    FLD4 = Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
                    If OptPSRec2.Checked Then
                        FLD5 = ""
                    Else
                        FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                    End If
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = ""
                    If CSTPON = "B" Then
                        FLD8 = ""
                    Else
                        ' The cost column name is chosen inline each time: PICST when CaseType is
                        ' "ST", otherwise CST. A null or zero value still prints as blank.
                        If Not IsDBNull(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value) AndAlso Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value <> 0 Then
                            If OptDci0.Checked Then
                                FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "##########")
                            ElseIf OptDci1.Checked Then
                                FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "#######0.0")
                            ElseIf OptDci3.Checked Then
                                FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "#####0.000")
                            ElseIf OptDci4.Checked Then
                                FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "######0.00")
                            End If
                        Else
                            FLD8 = ""
                        End If
                    End If
                    FLD9 = ""
                    If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                        FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                    Else
                        FLD10 = ""
                    End If
                End If

fp:
                ' Every line writes exactly one worksheet row. RowTrn is advanced first, so after
                ' the call it holds the last row written and the next call continues below it.
                RowTrn = RowTrn + 1

                ' Row height and font for columns A to J come from LINH and FONTSZ. Right-edge
                ' borders are set on A, B, C, D, F and H, and outer edges are set on the left of A
                ' and the right of J. This code sets no right edge on E, G or I.
                oXL.Range("A" & RowTrn, "J" & RowTrn).RowHeight = LINH
                oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Size = FONTSZ
                oXL.Range("A" & RowTrn, "J" & RowTrn).VerticalAlignment = 3
                oXL.Range("A" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range("B" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range("C" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range("D" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range("F" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range("H" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range("A" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range("J" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                ' The bottom edge is drawn only under the item's last line, which closes its block
                ' of rows.
                If xxi = TtlLin Then
                    oXL.Range("A" & RowTrn, "J" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Value = FLD1

                Range1 = "B" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                ' Column B gets a zero-padding number format chosen by ExpTableStru.Fld2Nbr. NUM5
                ' down to NUM pad a numeric value to five down to one digit, so 42 shows as 042
                ' under NUM3. Any other setting leaves the cell's existing format in place.
                If ExpTableStru.Fld2Nbr = "NUM5" Then oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                If ExpTableStru.Fld2Nbr = "NUM4" Then oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                If ExpTableStru.Fld2Nbr = "NUM3" Then oXL.Range(Range1).Cells.NumberFormat = "000###################"
                If ExpTableStru.Fld2Nbr = "NUM2" Then oXL.Range(Range1).Cells.NumberFormat = "00####################"
                If ExpTableStru.Fld2Nbr = "NUM" Then oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                oXL.Range(Range1).Text = FLD2

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                ' Column C follows the same padding rule, driven by Fld3Nbr instead.
                If ExpTableStru.Fld3Nbr = "NUM5" Then oXL.Range(Range1).Cells.NumberFormat = "00000#################"
                If ExpTableStru.Fld3Nbr = "NUM4" Then oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                If ExpTableStru.Fld3Nbr = "NUM3" Then oXL.Range(Range1).Cells.NumberFormat = "000###################"
                If ExpTableStru.Fld3Nbr = "NUM2" Then oXL.Range(Range1).Cells.NumberFormat = "00####################"
                If ExpTableStru.Fld3Nbr = "NUM" Then oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Text = FLD3

                Range1 = "D" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Text = FLD4

                Range1 = "E" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Value = FLD5

                Range1 = "F" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Value = FLD6

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                ' Column G shows FLD7 only when PAGTRN is "Y", or for the first item (Rect 1) on
                ' the first page (Pag 1); otherwise it is written empty. Every assignment to FLD7
                ' in this method is an empty string or six spaces.
                If PAGTRN = "Y" Then
                    oXL.Range(Range1).Value = FLD7
                ElseIf Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    oXL.Range(Range1).Value = ""
                End If

                Range1 = "H" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).RowHeight = LINH
                ' Column H's number format repeats the decimal option used to build FLD8, so the
                ' cell format and the text agree; for example, both use four decimals under
                ' OptDci4.
                If OptDci0.Checked Then
                    oXL.Range(Range1).NumberFormat = "##########"
                ElseIf OptDci1.Checked Then
                    oXL.Range(Range1).NumberFormat = "#######0.0"
                ElseIf OptDci3.Checked Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                ElseIf OptDci4.Checked Then
                    oXL.Range(Range1).NumberFormat = "####0.0000"
                Else
                    oXL.Range(Range1).NumberFormat = "######0.00"
                End If
                ' FLD8 is already formatted text, and it is empty when the cost is hidden by
                ' CSTPON, null or zero.
                oXL.Range(Range1).Value = FLD8

                Range1 = "I" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Value = FLD10
                ' Rect counts finished items: it rises once, on the item's last line. The
                ' first-item check for column G depends on this count.
                If xxi = TtlLin Then
                    Rect = Rect + 1
                End If
                ' PAGEREST drops by one fixed amount for each row written, which lets the caller
                ' track how much page space remains.
                PAGEREST = PAGEREST - 15.2851
            Next xxi
        End If

        ' Single-line mode: there is no loop, so only the line numbered by the current xxi is
        ' built and written. The caller sets xxi and calls once per line, from 1 to TtlLin, with
        ' Rs1 on the same record. The FLD slots carry their values over between those calls.
        If MTIT = "2" Then
            Select Case xxi
                Case 1
                    If OptIndex1.Checked Then
                        ' The index comes from CSREC or ITMREC, each followed by a period.
                        FLD1 = Rs1.Fields("CSREC").Value & "."
                    Else
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    End If

                    ' The first checked option wins. For example, OptNbr8 gives B = NBR and C =
                    ' FCTYNBR, and OptNbr10 leaves both empty.
                    If OptNbr10.Checked Then
                        FLD2 = ""
                        FLD3 = ""
                        GoTo r1BB
                    End If

                    If OptNbr1.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = ""
                        GoTo r1BB
                    End If
                    If OptNbr2.Checked Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                        GoTo r1BB
                    End If
                    If OptNbr3.Checked Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                        GoTo r1BB
                    End If
                    If OptNbr4.Checked Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("NBR").Value
                        GoTo r1BB
                    End If
                    If OptNbr5.Checked Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("OURNBR").Value
                        GoTo r1BB
                    End If
                    If OptNbr6.Checked Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                        GoTo r1BB
                    End If
                    If OptNbr7.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("OURNBR").Value
                        GoTo r1BB
                    End If
                    If OptNbr8.Checked Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                        GoTo r1BB
                    End If
                    If OptNbr9.Checked Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                        GoTo r1BB
                    End If
                    ' No OptNbr option is checked: column B gets PINBR alone.
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = ""
r1BB:
                    '-------------------------------------------------------
                    ' PRIMER RENGLON
                    '-------------------------------------------------------
                    If OptWord1.Checked Then
                        FLD4 = Trim(Rs1.Fields("DES1").Value)
                    Else
                        FLD4 = Trim(Rs1.Fields("DESP1").Value)
                    End If

                    If TtlLin <= 1 Then
                        If OptPSRec2.Checked Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        End If
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ""
                        If CSTPON = "B" Then
                            FLD8 = ""
                        Else
                            If ProSinMdl01.CaseType = "ST" Then
                                If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
                                    ElseIf OptDci1.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
                                    End If
                                Else
                                    FLD8 = ""
                                End If
                            Else
                                If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                    ElseIf OptDci1.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                Else
                                    FLD8 = ""
                                End If
                            End If
                        End If
                        FLD9 = ""
                        ' For example, QNTY 10, PACK 2, NW 5 and GW 5.5 give "10/2.000/5.00/5.50".
                        ' A null or zero QNTY or PACK leaves the text empty.
                        If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                        Else
                            FLD10 = ""
                        End If
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
            End Select

            '--------------------------------------------------------------
            If BndLin <> 0 Then GoTo RP2T

            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""

                If OptWord1.Checked Then DESVAR1 = "DES" & Format(xxi, "##") Else DESVAR1 = "DESP" & Format(xxi, "##")
                ' A null or blank description leaves FLD4 to FLD10 as the previous call set them,
                ' so the row repeats those values.
                If (Not IsDBNull(Rs1.Fields(DESVAR1).Value)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Only the final line, where xxi equals TtlLin, carries the quantity, unit,
                    ' cost and packing.
                    If xxi < TtlLin Then
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                        If OptPSRec2.Checked Then
                            FLD5 = ""
                        Else
                            FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                        End If
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ""
                        If CSTPON = "B" Then
                            FLD8 = ""
                        Else
                            If ProSinMdl01.CaseType = "ST" Then
                                If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
                                    ElseIf OptDci1.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked Then
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
                                    End If
                                Else
                                    FLD8 = ""
                                End If
                            Else
                                If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                                    If OptDci0.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                    ElseIf OptDci1.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                    ElseIf OptDci3.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                    ElseIf OptDci4.Checked Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                Else
                                    FLD8 = ""
                                End If
                            End If
                        End If
                        FLD9 = ""
                        If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                            FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                        Else
                            FLD10 = ""
                        End If
                    End If
                End If
            End If
            ' Jumps past the brand layout, which is used only when BndLin is non-zero.
            GoTo fpT
RP2T:
            If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""

                If OptWord1.Checked Then DESVAR1 = "DES" & Format(xxi, "##") Else DESVAR1 = "DESP" & Format(xxi, "##")
                If (Not IsDBNull(Rs1.Fields(DESVAR1).Value)) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    FLD4 = Trim(Rs1.Fields(DESVAR1).Value)
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            '-------------------------------------------------------
            Select Case xxi
                Case Is > (TtlLin - BndLin)
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
            End Select
            '-------------------------------------------------------
            If xxi = (TtlLin - BndLin + 1) Then
                ' BndLin 1 gives one brand row: brand, models and year joined by spaces, plus all
                ' figures and the full packing text with weights.
                If BndLin = 1 Then
                    FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "") & " " & Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
                    If OptPSRec2.Checked Then
                        FLD5 = ""
                    Else
                        FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                    End If
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = ""
                    If CSTPON = "B" Then
                        FLD8 = ""
                    Else
                        If ProSinMdl01.CaseType = "ST" Then
                            If Not IsDBNull(Rs1.Fields("PICST").Value) AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs1.Fields("PICST").Value, "##########")
                                ElseIf OptDci1.Checked Then
                                    FLD8 = Format(Rs1.Fields("PICST").Value, "#######0.0")
                                ElseIf OptDci3.Checked Then
                                    FLD8 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                                ElseIf OptDci4.Checked Then
                                    FLD8 = Format(Rs1.Fields("PICST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("PICST").Value, "######0.00")
                                End If
                            Else
                                FLD8 = ""
                            End If
                        Else
                            If Not IsDBNull(Rs1.Fields("CST").Value) AndAlso Rs1.Fields("CST").Value <> 0 Then
                                If OptDci0.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                ElseIf OptDci1.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                End If
                            Else
                                FLD8 = ""
                            End If
                        End If
                    End If
                    FLD9 = ""
                    If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                        FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                    Else
                        FLD10 = ""
                    End If
                End If
                ' BndLin 2: the first brand row takes only the brand and MODELA, and the figures
                ' follow on the next line.
                If BndLin = 2 Then
                    FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value & "")
                End If
            End If
            ' The second brand row holds MODELB and the year with the figures. Its cost column is
            ' picked inline: PICST for case type "ST", otherwise CST.
            If xxi = (TtlLin - BndLin + 2) Then
                FLD4 = Trim(Rs1.Fields("MODELB").Value & "") & " " & Trim(Rs1.Fields("YEA").Value & "")
                If OptPSRec2.Checked Then
                    FLD5 = ""
                Else
                    FLD5 = Format(Rs1.Fields("QTY").Value, "#######")
                End If
                FLD6 = Rs1.Fields("UNIT").Value
                FLD7 = ""
                If CSTPON = "B" Then
                    FLD8 = ""
                Else
                    If Not IsDBNull(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value) AndAlso Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value <> 0 Then
                        If OptDci0.Checked Then
                            FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "##########")
                        ElseIf OptDci1.Checked Then
                            FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "#######0.0")
                        ElseIf OptDci3.Checked Then
                            FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "#####0.000")
                        ElseIf OptDci4.Checked Then
                            FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "####0.0000")
                        Else
                            FLD8 = Format(Rs1.Fields(If(ProSinMdl01.CaseType = "ST", "PICST", "CST")).Value, "######0.00")
                        End If
                    Else
                        FLD8 = ""
                    End If
                End If
                FLD9 = ""
                If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                    FLD10 = "" & Format(Rs1.Fields("QNTY").Value, "#####") & "/" & Format(Rs1.Fields("PACK").Value, "#0.000") & "/" & Format(Rs1.Fields("NW").Value, "##0.00") & "/" & Format(Rs1.Fields("GW").Value, "##0.00")
                Else
                    FLD10 = ""
                End If
            End If

fpT:
            ' Row output works as in loop mode: RowTrn moves to the next row before anything is
            ' written.
            RowTrn = RowTrn + 1

            oXL.Range("A" & RowTrn, "J" & RowTrn).RowHeight = LINH
            oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Name = "TIMES NEW ROMAN"
            oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Size = FONTSZ
            oXL.Range("A" & RowTrn, "J" & RowTrn).VerticalAlignment = 3
            oXL.Range("A" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range("B" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range("C" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range("D" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range("F" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range("H" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range("A" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range("J" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            ' The bottom border appears only under the item's last line, which here means the call
            ' where xxi equals TtlLin.
            If xxi = TtlLin Then
                oXL.Range("A" & RowTrn, "J" & RowTrn).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If

            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).Value = FLD1

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            ' Column B gets zero padding according to Fld2Nbr; for example, NUM2 shows 7 as 07.
            ' Any other value keeps the cell's format.
            If ExpTableStru.Fld2Nbr = "NUM5" Then oXL.Range(Range1).Cells.NumberFormat = "00000#################"
            If ExpTableStru.Fld2Nbr = "NUM4" Then oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            If ExpTableStru.Fld2Nbr = "NUM3" Then oXL.Range(Range1).Cells.NumberFormat = "000###################"
            If ExpTableStru.Fld2Nbr = "NUM2" Then oXL.Range(Range1).Cells.NumberFormat = "00####################"
            If ExpTableStru.Fld2Nbr = "NUM" Then oXL.Range(Range1).Cells.NumberFormat = "0#####################"
            oXL.Range(Range1).Text = FLD2

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            ' Same padding rule for column C, driven by Fld3Nbr.
            If ExpTableStru.Fld3Nbr = "NUM5" Then oXL.Range(Range1).Cells.NumberFormat = "00000#################"
            If ExpTableStru.Fld3Nbr = "NUM4" Then oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            If ExpTableStru.Fld3Nbr = "NUM3" Then oXL.Range(Range1).Cells.NumberFormat = "000###################"
            If ExpTableStru.Fld3Nbr = "NUM2" Then oXL.Range(Range1).Cells.NumberFormat = "00####################"
            If ExpTableStru.Fld3Nbr = "NUM" Then oXL.Range(Range1).Cells.NumberFormat = "0#####################"
            oXL.Range(Range1).Text = FLD3

            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Text = FLD4

            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Value = FLD5

            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Value = FLD6

            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            ' FLD7 is shown only with PAGTRN "Y", or for the first item on page 1. Any other case
            ' writes an empty value.
            If PAGTRN = "Y" Then
                oXL.Range(Range1).Value = FLD7
            ElseIf Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD7
            Else
                oXL.Range(Range1).Value = ""
            End If

            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            ' The number format for H tracks the same decimal option used when FLD8 was formatted.
            If OptDci0.Checked Then
                oXL.Range(Range1).NumberFormat = "##########"
            ElseIf OptDci1.Checked Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            ElseIf OptDci3.Checked Then
                oXL.Range(Range1).NumberFormat = "#####0.000"
            ElseIf OptDci4.Checked Then
                oXL.Range(Range1).NumberFormat = "####0.0000"
            Else
                oXL.Range(Range1).NumberFormat = "######0.00"
            End If
            oXL.Range(Range1).Value = FLD8

            Range1 = "I" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Value = FLD10

            ' Rect advances only on the call that writes the item's last line.
            If xxi = TtlLin Then
                Rect = Rect + 1
            End If
            ' Each emitted line takes one fixed deduction from the remaining page space.
            PAGEREST = PAGEREST - 15.2851
        End If
    End Sub

End Class
