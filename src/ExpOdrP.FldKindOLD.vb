Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No field is reset when the method starts, and each line overwrites only the fields its
    ''' branch assigns. Any field a branch skips still holds the previous line's value, or for the
    ''' first line whatever an earlier call left. An MTIT other than "1" or "2" writes nothing and
    ''' never calls FldExcel2.
    ''' </summary>
    Sub FldKindOLD()
        If MTIT = "1" Then
            ' xxi is a shared field, not a local, which is what lets mode "2" reuse it from the
            ' caller. With TtlLin below 1 the body never runs and no line is produced.
            For xxi = 1 To TtlLin
                ' SAMT depends only on the record, yet it is recomputed on every pass, so it is
                ' ready on whichever line ends up holding the totals.
                If OptDci0.Checked = True Then
                    ' The price is rounded to the chosen decimals before it is multiplied, so the
                    ' amount matches the printed price. For example, CST 12.346 with one decimal
                    ' gives 12.3, and a quantity of 10 gives 123. The quantity is always QTY minus
                    ' TSHQTY.
                    SAMT = Val(Format(Rs1.Fields("CST").Value, "##########")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci1.Checked = True Then
                    ' CDbl reads the text back in the same current culture that Format used to
                    ' write it, so the decimal separator round-trips. The multiplication therefore
                    ' uses the rounded price, not the raw CST.
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci3.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                ElseIf OptDci4.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    ' Any decimals choice other than 0, 1, 3 or 4 falls to two decimals, here and
                    ' in every FLD8 chain below. Each FLD8 chain must use the same patterns as
                    ' this SAMT chain, or the amount stops agreeing with the printed price.
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                End If

                ' Only the first line carries the index and reference numbers; every later line
                ' clears FLD1 to FLD3 in its own branch.
                If xxi = 1 Then
                    If OptIndex1.Checked = True Then
                        ' The index gets a trailing period: CSREC 7 prints as "7.".
                        FLD1 = Format(Rs1.Fields("CSREC").Value, "####") + "."
                    Else
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") + "."
                    End If
                    ' FLD2 and FLD3 take one or two of PINBR, NBR, OURNBR and FCTYNBR. When no
                    ' option is checked, PINBR is shown alone.
                    If OptNbr10.Checked = True Then
                        ' OptNbr10 leaves both number columns empty.
                        FLD2 = ""
                        FLD3 = ""
                    ElseIf OptNbr1.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = ""
                    ElseIf OptNbr2.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr3.Checked = True Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr4.Checked = True Then
                        ' Options 4 to 9 each show a pair, and FLD2 always takes the earlier one
                        ' in the order PINBR, NBR, OURNBR, FCTYNBR: option 8 gives NBR then
                        ' FCTYNBR.
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("NBR").Value
                    ElseIf OptNbr5.Checked = True Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("OURNBR").Value
                    ElseIf OptNbr6.Checked = True Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr7.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("OURNBR").Value
                    ElseIf OptNbr8.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr9.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                    Else
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = ""
                    End If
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
                        FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            ' Under this all-# pattern a zero CST prints as an empty string, not
                            ' "0".
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                        Else
                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                        End If
                        FLD9 = MDLR
                        ' The amount always has two decimals and thousands separators, whatever
                        ' decimals the price uses: 1234.5 prints as "1,234.50".
                        FLD10 = Format(SAMT, "#,###,##0.00")
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        ' FLD7 and FLD9 hold MDLR on total lines, so they get six spaces here
                        ' rather than an empty string.
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' With no brand lines, every line after the first is a description line, and the
                ' last one also carries the totals.
                If BndLin = 0 Then
                    If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If BarLin = 0 Then
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" + Format(xxi, "##")
                            End If
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" + Format(xxi - 1, "##")
                            End If
                        End If
                        ' A null or blank description column leaves FLD4 to FLD10 as they were set
                        ' for the previous line. Only FLD1 to FLD3 are cleared.
                        If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Every line before the last clears the totals columns, so quantity
                            ' and amount appear once, on line TtlLin.
                            If xxi < TtlLin Then
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                ' The quantity is printed as a whole number here. The other
                                ' quantity assignments in this method use the value unformatted.
                                FLD5 = Format((Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value), "#######")
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "#,###,##0.00")
                            End If
                        End If
                    End If
                Else
                    If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If BarLin = 0 Then
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(xxi, "##")
                            Else
                                DESVAR1 = "DES" + Format(xxi, "##")
                            End If
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" + Format(xxi - 1, "##")
                            Else
                                DESVAR1 = "DES" + Format(xxi - 1, "##")
                            End If
                        End If
                        If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            ' In this branch FLD7 and FLD9 are set to empty strings, not the six
                            ' spaces used elsewhere in mode "1".
                            FLD7 = ""
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        End If
                    End If
                    If xxi > (TtlLin - BndLin) Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        ' This is the first brand line. With BndLin 1 it holds brand, both models
                        ' and year in one string, plus the totals. With BndLin 2 it holds only
                        ' BRAND and MODELA, and FLD5 to FLD10 keep the previous line's values.
                        If xxi = ((TtlLin - BndLin) + 1) Then
                            If BndLin = 1 Then
                                ' Each part is trimmed and joined with one space, so an empty
                                ' MODELB leaves two spaces between MODELA and YEA.
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value) + " " + Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                                ' With BndLin 1 this first brand line is also line TtlLin, so the
                                ' totals go here.
                                FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                                End If
                                FLD9 = MDLR
                                FLD10 = Format(SAMT, "#,###,##0.00")
                            End If
                            ' A BndLin above 2 matches neither test, so FLD4 on this line keeps
                            ' the previous line's text.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' This is only reached when BndLin is at least 2. This second brand line
                        ' is the one that carries quantity, price and amount.
                        If xxi = ((TtlLin - BndLin) + 2) Then
                            ' MODELB and YEA complete the brand text that was split off on the
                            ' first brand line.
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                            FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If
                ' Called once per line, after all ten fields hold that line's values.
                FldExcel2()
            Next xxi
        End If
        ' Mode "2" builds a single line for the xxi the caller has already set, with no loop. The
        ' layout rules are the same as in mode "1".
        If MTIT = "2" Then
            ' Mode "2" computes SAMT the same way as mode "1", so the amount agrees with the
            ' printed price under each decimals choice.
            If OptDci0.Checked = True Then
                ' Val, not CDbl, reads the zero-decimal text. A zero price formats as an empty
                ' string under this pattern, and Val turns that into 0 where CDbl would throw.
                SAMT = Val(Format(Rs1.Fields("CST").Value, "##########")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci1.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci3.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            ElseIf OptDci4.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            Else
                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            End If

            ' Here xxi comes from the caller, and nothing in this block changes it.
            If xxi = 1 Then
                ' This block repeats mode "1" branch for branch, so any layout change made in one
                ' mode has to be made in the other.
                If OptIndex1.Checked = True Then
                    FLD1 = Format(Rs1.Fields("CSREC").Value, "####") + "."
                Else
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") + "."
                End If
                ' Same pairing as in mode "1": OptNbr10 gives no numbers, and an unchecked set
                ' gives PINBR alone.
                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                ElseIf OptNbr1.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = ""
                ElseIf OptNbr2.Checked = True Then
                    FLD2 = Rs1.Fields("OURNBR").Value
                    FLD3 = ""
                ElseIf OptNbr3.Checked = True Then
                    FLD2 = Rs1.Fields("FCTYNBR").Value
                    FLD3 = ""
                ElseIf OptNbr4.Checked = True Then
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = Rs1.Fields("NBR").Value
                ElseIf OptNbr5.Checked = True Then
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = Rs1.Fields("OURNBR").Value
                ElseIf OptNbr6.Checked = True Then
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = Rs1.Fields("FCTYNBR").Value
                ElseIf OptNbr7.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("OURNBR").Value
                ElseIf OptNbr8.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("FCTYNBR").Value
                ElseIf OptNbr9.Checked = True Then
                    FLD2 = Rs1.Fields("OURNBR").Value
                    FLD3 = Rs1.Fields("FCTYNBR").Value
                Else
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = ""
                End If
                ' The barcode replaces the first description here too, which shifts the
                ' description columns read on later calls.
                If BarLin = 0 Then
                    If OptDes1.Checked = True Then
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If
                Else
                    FLD4 = "BARCODE: " & Rs1.Fields("BARCODENBR").Value
                End If
                ' The result for a given xxi depends on TtlLin, BndLin and BarLin as they stand at
                ' the call, since each line is decided from them alone.
                If TtlLin <= 1 Then
                    FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    FLD6 = Rs1.Fields("UNIT").Value
                    FLD7 = MDLR
                    If OptDci0.Checked = True Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                    Else
                        FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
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
            If BndLin = 0 Then
                ' With BndLin 0 the line equal to TtlLin takes the totals, provided its
                ' description column is not blank.
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            ' The column name is built the same way as in mode "1": xxi 3 reads
                            ' DESP3, or DESP2 when BarLin is nonzero.
                            DESVAR1 = "DESP" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" + Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi - 1, "##")
                        End If
                    End If
                    If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Lines before TtlLin keep the totals columns blank, with six spaces in
                        ' the two MDLR columns.
                        If xxi < TtlLin Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        Else
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            ' The quantity is assigned unformatted here, unlike the matching line
                            ' in mode "1".
                            FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If
            Else
                ' The same split as mode "1": description lines up to TtlLin - BndLin, then the
                ' brand lines.
                If xxi > 1 And xxi <= (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" + Format(xxi - 1, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi - 1, "##")
                        End If
                    End If
                    ' A blank description leaves FLD4 to FLD10 as they were before the call,
                    ' because only FLD1 to FLD3 are cleared above.
                    If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        ' Unlike the matching branch in mode "1", FLD7 and FLD9 get six spaces
                        ' here.
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' With TtlLin 4 and BndLin 1, only xxi 4 enters this block, and it is the single
                ' brand line that holds the totals.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = ((TtlLin - BndLin) + 1) Then
                        ' The four parts are trimmed and joined with single spaces, exactly as in
                        ' mode "1".
                        If BndLin = 1 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value) + " " + Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                            FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                            Else
                                FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                            End If
                            FLD9 = MDLR
                            FLD10 = Format(SAMT, "#,###,##0.00")
                        End If
                        ' With BndLin 2, FLD5 to FLD10 keep whatever the caller's previous line
                        ' left in them.
                        If BndLin = 2 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' This matches only when BndLin is at least 2. With TtlLin 4 and BndLin 2 it
                    ' is xxi 4, which gets MODELB, YEA and the totals.
                    If xxi = ((TtlLin - BndLin) + 2) Then
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                        FLD5 = (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Format(Rs1.Fields("CST").Value, "####0.0000")
                        Else
                            FLD8 = Format(Rs1.Fields("CST").Value, "######0.00")
                        End If
                        FLD9 = MDLR
                        FLD10 = Format(SAMT, "#,###,##0.00")
                    End If
                End If
            End If
            ' Each call in this mode produces exactly one line.
            FldExcel2()
        End If
    End Sub
End Class
