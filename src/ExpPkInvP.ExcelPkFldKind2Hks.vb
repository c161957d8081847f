Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Run once per output line. A call assigns only the values its branch reaches, so anything a
    ''' branch leaves untouched still holds what the previous call wrote. SubCtn, for one, is set
    ''' only when xxi is 1. Branches blank their fields explicitly so that nothing from an earlier
    ''' line or item leaks into this one.
    ''' </summary>
    Public Sub ExcelPkFldKind2Hks()
        ' Only the first line carries carton numbers and reference numbers; later lines blank FLD1
        ' to FLD8.
        If (xxi = 1) Then
            ' PK1 of zero blanks the whole start carton, including the PKTL text. Format "#####"
            ' rounds to a whole number.
            If (Rs1.Fields("PK1").Value <> 0) Then
                ' OptOmk2 puts PKTL before the carton number; otherwise it follows it. The end
                ' carton below uses the same order.
                If (OptOmk2.Checked = True) Then
                    ' PKTL is copied as stored, with no formatting, while the carton number beside
                    ' it goes through Format.
                    FLD1 = Rs1.Fields("PKTL").Value
                    FLD2 = Format(Rs1.Fields("PK1").Value, "#####")
                Else
                    FLD1 = Format(Rs1.Fields("PK1").Value, "#####")
                    FLD2 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' Both start-carton columns are cleared together, so no PKTL text is left without
                ' a number beside it.
                FLD1 = ""
                FLD2 = ""
            End If
            ' The end carton and its "-" appear only when PK2 is non-zero and S2 is not null, so a
            ' single carton shows just the start.
            If (Rs1.Fields("PK2").Value <> 0 And Not IsDBNull(Rs1.Fields("S2").Value)) Then
                ' Example without OptOmk2: PK1 5 and PK2 9 fill FLD1 to FLD5 as 5, PKTL, -, 9,
                ' PKTL. With OptOmk2 the result is PKTL, 5, -, PKTL, 9.
                FLD3 = "-"
                If (OptOmk2.Checked = True) Then
                    FLD4 = Rs1.Fields("PKTL").Value
                    FLD5 = Format(Rs1.Fields("PK2").Value, "#####")
                Else
                    FLD4 = Format(Rs1.Fields("PK2").Value, "#####")
                    FLD5 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' Clearing FLD3 along with the end carton means a single carton never shows a
                ' dangling "-".
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
            End If

            ' A CTN1 of 1 or less leaves SubCtn blank, so only multi-carton counts are shown.
            If (Rs1.Fields("CTN1").Value > 1) Then
                ' SubCtn is written only on the first line, so continuation and brand lines leave
                ' it as set here.
                SubCtn = Rs1.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If
            ' FLD6 is blanked on every path in this method; the carton count goes to SubCtn rather
            ' than to this column.
            FLD6 = ""
            ' The first checked option wins in this order. OptNbr1 to OptNbr5 give one number;
            ' OptNbr6 to OptNbr19 give a pair in FLD7 and FLD8. With none checked, CODENBR is
            ' shown alone.
            If (OptNbr20.Checked = True) Then
                ' OptNbr20 is tested before all the others, so when it is checked both reference
                ' columns stay empty whatever else is checked.
                FLD7 = ""
                FLD8 = ""
            Else
                If (OptNbr1.Checked = True) Then
                    FLD7 = Rs1.Fields("CBCNBR").Value
                    FLD8 = ""
                Else
                    If (OptNbr2.Checked = True) Then
                        FLD7 = Rs1.Fields("NBR").Value
                        FLD8 = ""
                    Else
                        If (OptNbr3.Checked = True) Then
                            FLD7 = Rs1.Fields("OURNBR").Value
                            FLD8 = ""
                        Else
                            If (OptNbr4.Checked = True) Then
                                FLD7 = Rs1.Fields("FCTYNBR").Value
                                FLD8 = ""
                            Else
                                If (OptNbr5.Checked = True) Then
                                    FLD7 = Rs1.Fields("PINBR").Value
                                    FLD8 = ""
                                Else
                                    If (OptNbr6.Checked = True) Then
                                        FLD7 = Rs1.Fields("CODENBR").Value
                                        FLD8 = Rs1.Fields("NBR").Value
                                    Else
                                        If (OptNbr7.Checked = True) Then
                                            FLD7 = Rs1.Fields("CODENBR").Value
                                            FLD8 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If (OptNbr8.Checked = True) Then
                                                FLD7 = Rs1.Fields("CODENBR").Value
                                                FLD8 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If (OptNbr9.Checked = True) Then
                                                    FLD7 = Rs1.Fields("CODENBR").Value
                                                    FLD8 = Rs1.Fields("PINBR").Value
                                                Else
                                                    If (OptNbr10.Checked = True) Then
                                                        FLD7 = Rs1.Fields("CBCNBR").Value
                                                        FLD8 = Rs1.Fields("NBR").Value
                                                    Else
                                                        If (OptNbr11.Checked = True) Then
                                                            FLD7 = Rs1.Fields("CBCNBR").Value
                                                            FLD8 = Rs1.Fields("OURNBR").Value
                                                        Else
                                                            If (OptNbr12.Checked = True) Then
                                                                FLD7 = Rs1.Fields("CBCNBR").Value
                                                                FLD8 = Rs1.Fields("FCTYNBR").Value
                                                            Else
                                                                If (OptNbr13.Checked = True) Then
                                                                    FLD7 = Rs1.Fields("CBCNBR").Value
                                                                    FLD8 = Rs1.Fields("PINBR").Value
                                                                Else
                                                                    If (OptNbr14.Checked = True) Then
                                                                        FLD7 = Rs1.Fields("NBR").Value
                                                                        FLD8 = Rs1.Fields("OURNBR").Value
                                                                    Else
                                                                        If (OptNbr15.Checked = True) Then
                                                                            FLD7 = Rs1.Fields("NBR").Value
                                                                            FLD8 = Rs1.Fields("FCTYNBR").Value
                                                                        Else
                                                                            If (OptNbr16.Checked = True) Then
                                                                                FLD7 = Rs1.Fields("NBR").Value
                                                                                FLD8 = Rs1.Fields("PINBR").Value
                                                                            Else
                                                                                If (OptNbr17.Checked = True) Then
                                                                                    FLD7 = Rs1.Fields("OURNBR").Value
                                                                                    FLD8 = Rs1.Fields("FCTYNBR").Value
                                                                                Else
                                                                                    If (OptNbr18.Checked = True) Then
                                                                                        FLD7 = Rs1.Fields("OURNBR").Value
                                                                                        FLD8 = Rs1.Fields("PINBR").Value
                                                                                    Else
                                                                                        If (OptNbr19.Checked = True) Then
                                                                                            FLD7 = Rs1.Fields("FCTYNBR").Value
                                                                                            FLD8 = Rs1.Fields("PINBR").Value
                                                                                        Else
                                                                                            FLD7 = Rs1.Fields("CODENBR").Value
                                                                                            FLD8 = ""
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
            ' The description language follows OptDes0/1/2 (DESP, DESE, DESC), else DES. The same
            ' choice picks the price field further down. Text is cut at 22 characters, not
            ' wrapped.
            If (OptDes0.Checked = True) Then
                ' Mid keeps text shorter than 22 characters whole. A 30-character description
                ' keeps its first 22 and loses the last 8.
                FLD9 = Mid(Rs1.Fields("DESP1").Value, 1, 22)
            Else
                If (OptDes1.Checked = True) Then
                    FLD9 = Mid(Rs1.Fields("DESE1").Value, 1, 22)
                Else
                    If (OptDes2.Checked = True) Then
                        FLD9 = Mid(Rs1.Fields("DESC1").Value, 1, 22)
                    Else
                        FLD9 = Mid(Rs1.Fields("DES1").Value, 1, 22)
                    End If
                End If

            End If
            ' A one-line item gets its figures here. Otherwise the figures go on the last line and
            ' are blanked here.
            If (TtlLin <= 1) Then
                ' A1 is written into four columns, FLD10, FLD13, FLD15 and FLD17, each placed just
                ' before a figure column: quantity, net weight, gross weight and measurement.
                FLD10 = Rs1.Fields("A1").Value
                ' With "#######" a zero SQ prints as an empty cell and fractions round to whole
                ' numbers.
                FLD11 = Format(Rs1.Fields("SQ").Value, "#######")
                If OptDes2.Checked = True Then
                    FLD12 = Rs1.Fields("CUNIT").Value
                Else

                    FLD12 = Rs1.Fields("UNIT").Value
                End If

                FLD13 = Rs1.Fields("A1").Value
                ' A zero weight is blanked explicitly because "###0.00" would print 0.00.
                If (Rs1.Fields("NW").Value <> 0) Then
                    FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                Else
                    FLD14 = ""
                End If
                FLD15 = Rs1.Fields("A1").Value
                ' Gross weight follows the same rule as net weight: zero leaves the cell empty,
                ' anything else shows two decimals.
                If (Rs1.Fields("GW").Value <> 0) Then
                    FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                Else
                    FLD16 = ""
                End If

                ' OptKind2 drops the measurement column pair entirely.
                If (OptKind2.Checked = True) Then
                    FLD17 = ""
                    FLD18 = ""
                Else
                    FLD17 = Rs1.Fields("A1").Value
                    ' The measurement uses the same explicit zero test, since "####0.00" would
                    ' otherwise print 0.00.
                    If (Rs1.Fields("MEA").Value <> 0) Then
                        FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                    Else
                        FLD18 = ""
                    End If
                End If
                ' OptDes2 also switches the unit to CUNIT. Price follows the description language,
                ' with QUP when no language option is checked.
                If OptDes0.Checked = True Then
                    MQUP = Rs1.Fields("QUP").Value
                Else
                    If OptDes1.Checked = True Then
                        MQUP = Rs1.Fields("UPINV").Value
                    Else
                        If OptDes2.Checked = True Then
                            MQUP = Rs1.Fields("UPCBC").Value
                        Else
                            MQUP = Rs1.Fields("QUP").Value
                        End If
                    End If
                End If
                ' MDCI sets the price decimals: "1", "3" or "4"; anything else, "2" included,
                ' gives two.
                If MDCI = "1" Then
                    FLD19 = Format(MQUP, "######0.0")
                    ' The amount multiplies the price as printed, not the raw MQUP, so price times
                    ' quantity on the sheet matches. Example at two decimals: MQUP 1.2367 prints
                    ' 1.24, and Q 100 gives 124.00 rather than 123.67. The amount uses Q, while
                    ' the quantity column shows SQ.
                    FLD20 = Format(CDbl(Format(MQUP, "#####0.0")) * Rs1.Fields("Q").Value, "#######0.00")
                Else
                    If MDCI = "3" Then
                        ' Example at three decimals: MQUP 2.34567 prints 2.346, and Q 10 gives an
                        ' amount of 23.46 built from the printed price.
                        FLD19 = Format(MQUP, "####0.000")
                        FLD20 = Format(CDbl(Format(MQUP, "####0.000")) * Rs1.Fields("Q").Value, "#######0.00")
                    Else
                        If MDCI = "4" Then
                            ' Example at four decimals: MQUP 1.23456 prints 1.2346, and Q 3 gives
                            ' 3.7038, shown as 3.70 because the amount always has two decimals.
                            FLD19 = Format(MQUP, "####0.0000")
                            FLD20 = Format(CDbl(Format(MQUP, "####0.0000")) * Rs1.Fields("Q").Value, "#######0.00")
                        Else
                            ' The integer-digit count differs from FLD19, but both round to two
                            ' decimals, so the amount still uses the printed price.
                            FLD19 = Format(MQUP, "######0.00")
                            FLD20 = Format(CDbl(Format(MQUP, "#####0.00")) * Rs1.Fields("Q").Value, "#######0.00")
                        End If

                    End If
                End If
                ' FANM goes into FLD21 only on the line that carries the figures. On lines without
                ' figures FLD21 is blanked.
                FLD21 = Rs1.Fields("FANM").Value
            Else
                ' When the item has more than one line, the first line shows no figures. They
                ' appear on a later line, depending on BndLin.
                FLD10 = ""
                FLD11 = ""
                FLD12 = ""
                FLD13 = ""
                FLD14 = ""
                FLD15 = ""
                FLD16 = ""
                FLD17 = ""
                FLD18 = ""
                FLD19 = ""
                FLD20 = ""
                FLD21 = ""
            End If

        End If
        If (BndLin = 0) Then

            ' This check runs on every call. For xxi=1 nothing here applies because xxi must
            ' exceed 1.
            If (xxi > 1) And xxi <= (TtlLin - BndLin) Then

                ' Continuation lines never repeat the carton range or the reference numbers, so
                ' all of FLD1 to FLD8 are cleared.
                FLD1 = ""
                FLD2 = ""

                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""

                ' The field name is the language prefix plus the unpadded line number, e.g. xxi=3
                ' reads "DESP3", xxi=10 reads "DESP10". The record needs such a field for every
                ' line up to TtlLin.
                If (OptDes0.Checked = True) Then
                    ' Format with "##" prints xxi without padding. It is reached only when xxi is
                    ' at least 2, so the suffix is never empty.
                    DESVAR1 = "DESP" + Format(xxi, "##")
                Else
                    If (OptDes1.Checked = True) Then
                        DESVAR1 = "DESE" + Format(xxi, "##")
                    Else
                        If (OptDes2.Checked = True) Then
                            DESVAR1 = "DESC" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    End If

                End If
                ' An empty or null description skips the whole block. FLD9 to FLD21 then keep
                ' their earlier values, and on the last line the figures are not filled.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Lines before the last show text only. The last line (xxi = TtlLin) adds the
                    ' figures.
                    If (xxi < TtlLin) Then

                        ' Every figure column is cleared on middle lines, so no value from an
                        ' earlier call, such as the previous item's last line, stays on this row.
                        FLD9 = Mid(Rs1.Fields(DESVAR1).Value, 1, 22)
                        FLD10 = ""
                        FLD11 = ""
                        FLD12 = ""
                        FLD13 = ""
                        FLD14 = ""
                        FLD15 = ""
                        FLD16 = ""
                        FLD17 = ""
                        FLD18 = ""
                        FLD19 = ""
                        FLD20 = ""
                        FLD21 = ""

                    Else

                        ' The last description line builds its figures with the same rules as a
                        ' one-line item: A1 markers, SQ quantity, unit by language, weights and
                        ' measurement blanked at zero, price by language, and the amount from the
                        ' printed price.
                        FLD9 = Mid(Rs1.Fields(DESVAR1).Value, 1, 22)

                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Format(Rs1.Fields("SQ").Value, "#######")

                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else

                            FLD12 = Rs1.Fields("UNIT").Value
                        End If

                        FLD13 = Rs1.Fields("A1").Value

                        If (Rs1.Fields("NW").Value <> 0) Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If

                        FLD15 = Rs1.Fields("A1").Value
                        If (Rs1.Fields("GW").Value <> 0) Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If

                        If (OptKind2.Checked = True) Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If (Rs1.Fields("MEA").Value <> 0) Then
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            Else
                                FLD18 = ""
                            End If
                        End If
                        If OptDes0.Checked = True Then
                            MQUP = Rs1.Fields("QUP").Value
                        Else
                            If OptDes1.Checked = True Then
                                MQUP = Rs1.Fields("UPINV").Value
                            Else
                                If OptDes2.Checked = True Then
                                    MQUP = Rs1.Fields("UPCBC").Value
                                Else
                                    MQUP = Rs1.Fields("QUP").Value
                                End If
                            End If
                        End If
                        ' Example at one decimal: MQUP 1.26 prints 1.3, and Q 10 gives 13.00, not
                        ' 12.60.
                        If MDCI = "1" Then
                            FLD19 = Format(MQUP, "######0.0")
                            FLD20 = Format(CDbl(Format(MQUP, "#####0.0")) * Rs1.Fields("Q").Value, "#######0.00")
                        Else
                            If MDCI = "3" Then
                                FLD19 = Format(MQUP, "####0.000")
                                FLD20 = Format(CDbl(Format(MQUP, "####0.000")) * Rs1.Fields("Q").Value, "#######0.00")
                            Else
                                If MDCI = "4" Then
                                    FLD19 = Format(MQUP, "####0.0000")
                                    FLD20 = Format(CDbl(Format(MQUP, "####0.0000")) * Rs1.Fields("Q").Value, "#######0.00")
                                Else
                                    FLD19 = Format(MQUP, "######0.00")
                                    FLD20 = Format(CDbl(Format(MQUP, "#####0.00")) * Rs1.Fields("Q").Value, "#######0.00")
                                End If

                            End If
                        End If
                        ' FLD21 is set last, so a failure while reading an earlier field leaves it
                        ' holding the previous call's value.
                        FLD21 = Rs1.Fields("FANM").Value


                    End If

                End If
            End If
        Else
            ' With brand lines, the description lines end at TtlLin - BndLin, and none of them
            ' carry figures; the last brand line does.
            If (xxi > 1) And xxi <= (TtlLin - BndLin) Then

                ' In this branch the same line range as above holds description text, but the
                ' figures never land here; they go to a brand line further down.
                FLD1 = ""
                FLD2 = ""

                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""

                ' Field names are built the same way as in the branch without brand lines, so the
                ' record needs numbered description fields only up to TtlLin - BndLin.
                If (OptDes0.Checked = True) Then
                    DESVAR1 = "DESP" + Format(xxi, "##")
                Else
                    If (OptDes1.Checked = True) Then
                        DESVAR1 = "DESE" + Format(xxi, "##")
                    Else
                        If (OptDes2.Checked = True) Then
                            DESVAR1 = "DESC" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    End If

                End If
                ' When the numbered description is null or blank, FLD9 to FLD21 keep the previous
                ' call's values. FLD1 to FLD8 were already cleared above.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then

                    ' The description is cut to 22 characters here too. Brand text further down is
                    ' not cut.
                    FLD9 = Mid(Rs1.Fields(DESVAR1).Value, 1, 22)

                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = ""
                    FLD8 = ""
                    FLD10 = ""
                    FLD11 = ""
                    FLD12 = ""
                    FLD13 = ""
                    FLD14 = ""
                    FLD15 = ""
                    FLD16 = ""
                    FLD17 = ""
                    FLD18 = ""
                    FLD19 = ""
                    FLD20 = ""
                    FLD21 = ""
                End If

            End If
            ' Brand lines are the last BndLin lines. This test is separate from the one above, so
            ' the carton and reference columns are blanked here too.
            If (xxi > (TtlLin - BndLin)) Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""

                ' With BndLin=1 the single brand line joins BRAND, MODELA, MODELB and YEA with
                ' single spaces and carries the figures. With BndLin=2 this first brand line shows
                ' BRAND MODELA only.
                If xxi = (TtlLin - BndLin + 1) Then
                    ' Because the single brand line is the item's last line, it carries the full
                    ' set of figures, built with the same rules as the other figure-bearing lines.
                    If (BndLin = 1) Then
                        ' Each part is trimmed, but the joining spaces are always added. An empty
                        ' MODELB therefore gives BRAND, MODELA, two spaces, then YEA. The joined
                        ' text is not cut to 22 characters.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value) + " " + Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Format(Rs1.Fields("SQ").Value, "#######")

                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else

                            FLD12 = Rs1.Fields("UNIT").Value
                        End If

                        FLD13 = Rs1.Fields("A1").Value

                        If (Rs1.Fields("NW").Value <> 0) Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If

                        FLD15 = Rs1.Fields("A1").Value
                        If (Rs1.Fields("GW").Value <> 0) Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If

                        If (OptKind2.Checked = True) Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If (Rs1.Fields("MEA").Value <> 0) Then
                                FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                            Else
                                FLD18 = ""
                            End If
                        End If
                        If OptDes0.Checked = True Then
                            MQUP = Rs1.Fields("QUP").Value
                        Else
                            If OptDes1.Checked = True Then
                                MQUP = Rs1.Fields("UPINV").Value
                            Else
                                If OptDes2.Checked = True Then
                                    MQUP = Rs1.Fields("UPCBC").Value
                                Else
                                    MQUP = Rs1.Fields("QUP").Value
                                End If
                            End If
                        End If
                        If MDCI = "1" Then
                            FLD19 = Format(MQUP, "######0.0")
                            FLD20 = Format(CDbl(Format(MQUP, "#####0.0")) * Rs1.Fields("Q").Value, "#######0.00")
                        Else
                            If MDCI = "3" Then
                                FLD19 = Format(MQUP, "####0.000")
                                FLD20 = Format(CDbl(Format(MQUP, "####0.000")) * Rs1.Fields("Q").Value, "#######0.00")
                            Else
                                If MDCI = "4" Then
                                    FLD19 = Format(MQUP, "####0.0000")
                                    FLD20 = Format(CDbl(Format(MQUP, "####0.0000")) * Rs1.Fields("Q").Value, "#######0.00")
                                Else
                                    FLD19 = Format(MQUP, "######0.00")
                                    FLD20 = Format(CDbl(Format(MQUP, "#####0.00")) * Rs1.Fields("Q").Value, "#######0.00")
                                End If
                            End If
                        End If
                        FLD21 = Rs1.Fields("FANM").Value
                    End If

                    ' This first of two brand lines leaves all figure columns blank; they go on
                    ' the next line.
                    If (BndLin = 2) Then
                        ' If BndLin is neither 1 nor 2, neither block above runs. FLD9 to FLD21
                        ' then keep the previous call's values on this line.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) + " " + Trim(Rs1.Fields("MODELA").Value)
                        FLD10 = ""
                        FLD11 = ""
                        FLD12 = ""
                        FLD13 = ""

                        FLD14 = ""
                        FLD15 = ""
                        FLD16 = ""
                        FLD17 = ""
                        FLD18 = ""

                        FLD19 = ""
                        FLD20 = ""
                        FLD21 = ""
                    End If

                End If
                ' The second brand line holds MODELB YEA and the figures. Only BndLin=2 reaches it
                ' within TtlLin lines, since with BndLin=1 this line number would be TtlLin+1.
                If xxi = (TtlLin - BndLin + 2) Then

                    ' This line also trims each part and joins them with one space. An empty
                    ' MODELB therefore leaves a leading space before YEA.
                    FLD9 = Trim(Rs1.Fields("MODELB").Value) + " " + Trim(Rs1.Fields("YEA").Value)
                    ' The figures here repeat the rules of the other last-line blocks. A change to
                    ' any formatting or price rule has to be made in all four copies in this
                    ' method to keep the lines consistent.
                    FLD10 = Rs1.Fields("A1").Value
                    FLD11 = Format(Rs1.Fields("SQ").Value, "#######")

                    If OptDes2.Checked = True Then
                        FLD12 = Rs1.Fields("CUNIT").Value
                    Else

                        FLD12 = Rs1.Fields("UNIT").Value
                    End If


                    FLD13 = Rs1.Fields("A1").Value

                    If (Rs1.Fields("NW").Value <> 0) Then
                        FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                    Else
                        FLD14 = ""
                    End If

                    FLD15 = Rs1.Fields("A1").Value
                    If (Rs1.Fields("GW").Value <> 0) Then
                        FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                    Else
                        FLD16 = ""
                    End If

                    If (OptKind2.Checked = True) Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs1.Fields("A1").Value
                        If (Rs1.Fields("MEA").Value <> 0) Then
                            FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                        Else
                            FLD18 = ""
                        End If
                    End If
                    ' As elsewhere, the price source follows the description language option: QUP
                    ' for OptDes0 or when no option is checked, UPINV for OptDes1, and UPCBC for
                    ' OptDes2.
                    If OptDes0.Checked = True Then
                        MQUP = Rs1.Fields("QUP").Value
                    Else
                        If OptDes1.Checked = True Then
                            MQUP = Rs1.Fields("UPINV").Value
                        Else
                            If OptDes2.Checked = True Then
                                MQUP = Rs1.Fields("UPCBC").Value
                            Else
                                MQUP = Rs1.Fields("QUP").Value
                            End If
                        End If
                    End If
                    ' MDCI is compared as text, so only exactly "1", "3" or "4" change the
                    ' decimals. Any other value, including an empty string, falls to two decimals.
                    If MDCI = "1" Then
                        FLD19 = Format(MQUP, "######0.0")
                        FLD20 = Format(CDbl(Format(MQUP, "#####0.0")) * Rs1.Fields("Q").Value, "#######0.00")
                    Else
                        If MDCI = "3" Then
                            FLD19 = Format(MQUP, "####0.000")
                            FLD20 = Format(CDbl(Format(MQUP, "####0.000")) * Rs1.Fields("Q").Value, "#######0.00")
                        Else
                            If MDCI = "4" Then
                                FLD19 = Format(MQUP, "####0.0000")
                                FLD20 = Format(CDbl(Format(MQUP, "####0.0000")) * Rs1.Fields("Q").Value, "#######0.00")
                            Else
                                FLD19 = Format(MQUP, "######0.00")
                                FLD20 = Format(CDbl(Format(MQUP, "#####0.00")) * Rs1.Fields("Q").Value, "#######0.00")
                            End If
                        End If
                    End If
                    ' FANM is placed on the second brand line, matching where the price and amount
                    ' just written appear.
                    FLD21 = Rs1.Fields("FANM").Value
                End If

            End If
        End If

    End Sub

End Class
