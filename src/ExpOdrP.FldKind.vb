Partial Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills FLD1 to FLD10 for the current Rs1 row, one printed line at a time, and writes each
    ''' line with FldExcel2. The option buttons choose the reference numbers, the description set
    ''' and the price decimals.
    ''' </summary>
    Sub FldKind()
        ' Only "1" and "2" are handled, and any other MTIT value returns without writing a row.
        ' Here the shared field xxi is the loop counter, so it holds TtlLin + 1 after the loop,
        ' and a TtlLin below 1 writes nothing.
        If MTIT = "1" Then
            ' Each pass builds one printed line in FLD1 to FLD10 and passes it to FldExcel2. Every
            ' field must hold that line's value before the call at the end of the pass.
            For xxi = 1 To TtlLin
                ' SAMT is recomputed on every pass, but only the line that carries the totals
                ' prints it through FLD10. With OptDci0, the all-"#" pattern turns a zero price
                ' into an empty string, so Val reads it back as 0. The other patterns always keep
                ' a digit before the point.
                If OptDci0.Checked = True Then
                    ' The amount is taken from the price after rounding to the chosen decimals, so
                    ' it matches the printed unit price times quantity. With one decimal, CST
                    ' 12.36 becomes "12.4", and 10 pieces give 124 rather than 123.6.
                    SAMT = Val(Format(Rs1.Fields("CST").Value, "##########")) * PrintQty
                Else
                    If OptDci1.Checked = True Then
                        SAMT = Format(Rs1.Fields("CST").Value, "#######0.0") * PrintQty
                    Else
                        If OptDci3.Checked = True Then
                            ' With three decimals, a CST of 2.34567 becomes "2.346", so 4 pieces
                            ' give an SAMT of 9.384.
                            SAMT = Format(Rs1.Fields("CST").Value, "#####0.000") * PrintQty
                        Else
                            If OptDci4.Checked = True Then
                                ' With four decimals, 1.23456 becomes "1.2346", so 3 pieces give
                                ' 3.7038.
                                SAMT = Format(Rs1.Fields("CST").Value, "####0.0000") * PrintQty
                            Else
                                ' Any decimals choice other than 0, 1, 3 or 4 gets two places.
                                SAMT = Format(Rs1.Fields("CST").Value, "######0.00") * PrintQty
                            End If
                        End If
                    End If
                End If
                If xxi = 1 Then
                    ' OptIndex1 numbers the line from CSREC, and ITMREC is used otherwise.
                    If OptIndex1.Checked = True Then
                        ' "####" drops leading zeros and a dot is appended, so record 7 prints
                        ' "7." and a zero record prints just ".".
                        FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                    Else
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    End If
                    ' OptNbr10 leaves both reference columns blank. With no reference option
                    ' checked, FLD2 falls back to PINBR alone and FLD3 is blank.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    Else
                        ' The reference tests run in order, so the first checked option wins.
                        ' OptNbr1 to OptNbr3 fill FLD2 alone with NBR, OURNBR or FCTYNBR, and
                        ' OptNbr4 to OptNbr9 fill FLD2 and FLD3 with a pair.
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
                                    ' OptNbr4 to OptNbr6 put PINBR first and then NBR, OURNBR or
                                    ' FCTYNBR second.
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
                                                ' OptNbr7 to OptNbr9 pair the other three references
                                                ' without PINBR: NBR with OURNBR, NBR with FCTYNBR,
                                                ' and OURNBR with FCTYNBR.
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
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            FLD4 = Rs1.Fields("DESP1").Value
                            ' This FLD7 value survives only on a single-line item. The TtlLin test
                            ' below leaves FLD7 alone when TtlLin is at most 1 and overwrites it
                            ' with six spaces otherwise.
                            FLD7 = MDLR
                        Else
                            FLD4 = Rs1.Fields("DES1").Value
                            FLD7 = MDLR
                        End If
                    Else
                        ' BARCODENBR is printed as it stands after the "BARCODE: " prefix. Because
                        ' FLD7 is blank here, a single-line barcode item prints no MDLR in column
                        ' G.
                        FLD4 = "BARCODE: " & Rs1.Fields("BARCODENBR").Value
                        FLD7 = ""
                        FLD9 = ""
                    End If
                    If TtlLin <= 1 Then
                        ' FLD5 holds PrintQty unformatted, and FldExcel2 sets no number format on
                        ' column E.
                        FLD5 = PrintQty
                        FLD6 = Rs1.Fields("UNIT").Value
                        If OptDci0.Checked = True Then
                            ' The price text uses the same decimals as SAMT and as the
                            ' NumberFormat that FldExcel2 gives column H. With OptDci0, a zero
                            ' price prints blank.
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = MDLR
                        ' The amount always shows two decimals with thousands separators, whatever
                        ' decimals the price uses, so 1234.5 prints "1,234.50".
                        FLD10 = Format(SAMT, "#,###,##0.00")
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' With no brand lines, TtlLin - BndLin equals TtlLin, so every line after the
                ' first is a description line.
                If BndLin = 0 Then
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If BarLin = 0 Then
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi, "##")
                            End If
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            End If
                        End If
                        ' When the description column is null or blank, FLD4 is left blank on
                        ' this line.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                        Else
                            FLD4 = ""
                        End If
                        ' With no brand lines, the last description line also carries
                        ' quantity, unit, price and amount. Earlier lines leave those columns
                        ' blank and pad the model columns with six spaces.
                        If xxi < TtlLin Then
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD5 = PrintQty
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "#,###,##0.00")
                        End If
                    End If
                Else
                    ' In the brand layout, description lines carry no quantity or amount; those go
                    ' on the last brand line.
                    If xxi > 1 And xxi <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If BarLin = 0 Then
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi, "##")
                            End If
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" & Format(xxi - 1, "##")
                            End If
                        End If
                        ' A present description clears FLD5 to FLD10 to empty strings rather than
                        ' six spaces. A blank one resets only FLD4, so the other columns keep the
                        ' previous line's values.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        Else
                            FLD4 = ""
                        End If
                    End If
                    If xxi > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If xxi = TtlLin - BndLin + 1 Then
                            ' A single brand line is also the last line. It carries brand, both
                            ' models and year together, plus quantity, price and amount.
                            If BndLin = 1 Then
                                ' Each part is trimmed and joined with one space, so a blank
                                ' MODELB leaves two spaces between MODELA and YEA.
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & (" ") & Trim(Rs1.Fields("MODELA").Value) & (" ") & Trim(Rs1.Fields("MODELB").Value) & (" ") & Trim(Rs1.Fields("YEA").Value)
                                FLD5 = PrintQty
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                            Else
                                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "#,###,##0.00")
                            End If
                            ' With two brand lines the first holds only brand and MODELA. FLD5 to
                            ' FLD10 are not assigned here.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & (" ") & Trim(Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' This line is reached only when BndLin is at least 2. With BndLin = 1 the
                        ' index is TtlLin + 1, past the end of the loop.
                        If xxi = TtlLin - BndLin + 2 Then
                            ' With BndLin 2, this is line TtlLin, the last line, so the totals end
                            ' the item as in the other layouts.
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) & (" ") & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = PrintQty
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If
                ' One call per line, so lines reach the sheet in order from 1 to TtlLin.
                Call FldExcel2()
            Next
        End If
        ' With MTIT "2" only one line is built, with no loop. xxi is not set here, so the caller's
        ' current value decides which of the TtlLin lines this pass produces, and FldExcel2 is
        ' called once.
        If MTIT = "2" Then
            ' The SAMT rule is the same as in the looped branch: the price is rounded to the
            ' chosen decimals before it is multiplied by PrintQty.
            If OptDci0.Checked = True Then
                SAMT = Val(Format(Rs1.Fields("CST").Value, "##########")) * PrintQty
            Else
                If OptDci1.Checked = True Then
                    SAMT = Format(Rs1.Fields("CST").Value, "#######0.0") * PrintQty
                Else
                    If OptDci3.Checked = True Then
                        SAMT = Format(Rs1.Fields("CST").Value, "#####0.000") * PrintQty
                    Else
                        If OptDci4.Checked = True Then
                            SAMT = Format(Rs1.Fields("CST").Value, "####0.0000") * PrintQty
                        Else
                            SAMT = Format(Rs1.Fields("CST").Value, "######0.00") * PrintQty
                        End If
                    End If
                End If
            End If
            ' This pass builds the item's first line only when the caller passes xxi = 1. Any
            ' other xxi skips the item number, the references and the line-1 description.
            If xxi = 1 Then
                If OptIndex1.Checked = True Then
                    FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                Else
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                End If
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
                ' Unlike the looped branch, FLD7 is not set here; the TtlLin test below assigns
                ' it.
                If BarLin = 0 Then
                    If OptDes1.Checked = True Then
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If
                Else
                    FLD4 = "BARCODE: " & Rs1.Fields("BARCODENBR").Value
                End If
                If TtlLin <= 1 Then
                    FLD5 = PrintQty
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = MDLR
                    If OptDci0.Checked = True Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                    Else
                        If OptDci1.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                    FLD9 = MDLR
                    FLD10 = Format(SAMT, "#,###,##0.00")
                Else
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space(6)
                    FLD8 = ""
                    FLD9 = Space(6)
                    FLD10 = ""
                End If
            End If
            ' Description lines name their columns as in the loop: "##" drops leading zeros, and a
            ' barcode line lowers the DES number by one.
            If BndLin = 0 Then
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi - 1, "##")
                        End If
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                    Else
                        FLD4 = ""
                    End If
                    ' Here too only xxi = TtlLin carries the totals, so the item's amount appears
                    ' only if the caller reaches that xxi.
                    If xxi < TtlLin Then
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        FLD5 = PrintQty
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = MDLR
                        FLD10 = Format(SAMT, "#,###,##0.00")
                    End If
                End If
            Else
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi, "##")
                        End If
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DES" & Format(xxi - 1, "##")
                        End If
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        ' Unlike the looped branch, a present description here pads FLD7 and FLD9
                        ' with six spaces rather than empty strings.
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    Else
                        FLD4 = ""
                    End If
                End If
                ' These are the same brand-line rules as above. Here the positions are counted
                ' from the caller's xxi.
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        ' BndLin 1 puts brand, both models and year on the single brand line,
                        ' which is line TtlLin and also carries the totals.
                        If BndLin = 1 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & (" ") & Trim(Rs1.Fields("MODELA").Value) & (" ") & Trim(Rs1.Fields("MODELB").Value) & (" ") & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = PrintQty
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "#,###,##0.00")
                        End If
                        If BndLin = 2 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & (" ") & Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' With BndLin 2, the caller's xxi = TtlLin reaches this second brand line,
                    ' which holds MODELB, YEA and the totals.
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & (" ") & Trim(Rs1.Fields("YEA").Value)
                        FLD5 = PrintQty
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = MDLR
                        FLD10 = Format(SAMT, "#,###,##0.00")
                    End If
                End If
            End If
            ' Each call writes exactly one sheet row. To get the same rows as the looped branch, a
            ' caller calls once per line with xxi from 1 to TtlLin in order. FldExcel2 then draws
            ' the closing bottom border on the row where xxi equals TtlLin.
            Call FldExcel2()
        End If
    End Sub

End Class
