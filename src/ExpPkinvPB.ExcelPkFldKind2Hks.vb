' Fills the shared row values FLD1 to FLD21, SubCtn, MQUP and DESVAR1 for one sheet row of the
' item at the current record of Rs1. In that call, xxi is the row's position within the item's
' block of TtlLin rows, and the last BndLin rows of the block carry BRAND, MODELA, MODELB and YEA
' text. The form's option buttons choose the package layout, the number columns, the description
' family, the unit and the price field, and MDCI sets how many decimals the unit price keeps. The
' caller sets Rs1, xxi, TtlLin, BndLin and MDCI before each call. Values a branch does not assign
' keep what the previous call left.
Partial Public Class ExpPkinvPB
    Inherits Form

#Region "'  ***FIELDSKIND2 HOJA DE KARDEX *** "
    ''' <summary>
    ''' Row 1 gets the package numbers, the number columns and the first description line. The
    ''' quantity, weights, price and amount appear once per item, on one row: row 1 when TtlLin is 1
    ''' or less, the last description row when BndLin is 0, or a brand row otherwise. Example with
    ''' TtlLin 4 and BndLin 2: row 1 is the header row, row 2 the second description line, row 3
    ''' BRAND and MODELA, and row 4 MODELB, YEA and the figures.
    ''' </summary>
    Sub ExcelPkFldKind2Hks()
        If xxi = 1 Then
            ' A zero PK1 leaves both package cells blank. Otherwise OptOmk2 decides whether the
            ' PKTL value goes before or after the number: PK1 12 gives FLD1 "12" and FLD2 the PKTL
            ' value when unchecked, and the reverse when checked.
            If Rs1.Fields("PK1").Value <> 0 Then
                If OptOmk2.Checked = True Then
                    FLD1 = Rs1.Fields("PKTL").Value
                    FLD2 = Format(Rs1.Fields("PK1").Value, "#####")
                Else
                    FLD1 = Format(Rs1.Fields("PK1").Value, "#####")
                    FLD2 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' FLD1 and FLD2 are assigned on every row-1 call, so package cells from the
                ' previous item cannot carry over.
                FLD1 = ""
                FLD2 = ""
            End If
            ' The upper end of the package range is shown only when PK2 is nonzero and S2 is not
            ' null. FLD3 holds the dash between the two ends, so with PK1 1 and PK2 10 the
            ' unchecked layout reads 1, PKTL, -, 10, PKTL.
            If Rs1.Fields("PK2").Value <> 0 And Not IsDBNull(Rs1.Fields("S2").Value) Then
                FLD3 = "-"
                If OptOmk2.Checked = True Then
                    FLD4 = Rs1.Fields("PKTL").Value
                    FLD5 = Format(Rs1.Fields("PK2").Value, "#####")
                Else
                    FLD4 = Format(Rs1.Fields("PK2").Value, "#####")
                    FLD5 = Rs1.Fields("PKTL").Value
                End If
            Else
                ' Without an upper end the dash and the second number are cleared, so a single
                ' package shows only the first number.
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
            End If
            ' SubCtn keeps the CTN1 count only when it is above 1, so a count of 1 or less leaves
            ' it empty.
            If Rs1.Fields("CTN1").Value > 1 Then
                SubCtn = Rs1.Fields("CTN1").Value
            Else
                SubCtn = ""
            End If

            ' FLD6 is always blank on row 1; the option buttons below pick one or two number
            ' columns for FLD7 and FLD8.
            FLD6 = ""
            ' OptNbr20 hides both number columns. The buttons after it are tested in order 1 to
            ' 19, so the first checked one wins, and when none is checked CODENBR is used alone.
            If OptNbr20.Checked Then
                FLD7 = ""
                FLD8 = ""
            Else
                If OptNbr1.Checked Then
                    ' Options 1 to 5 show one number each, in the order CBCNBR, NBR, OURNBR,
                    ' FCTYNBR, PINBR.
                    FLD7 = Rs1.Fields("CBCNBR").Value
                    FLD8 = ""
                Else
                    If OptNbr2.Checked Then
                        FLD7 = Rs1.Fields("NBR").Value
                        FLD8 = ""
                    Else
                        If OptNbr3.Checked Then
                            FLD7 = Rs1.Fields("OURNBR").Value
                            FLD8 = ""
                        Else
                            If OptNbr4.Checked Then
                                FLD7 = Rs1.Fields("FCTYNBR").Value
                                FLD8 = ""
                            Else
                                If OptNbr5.Checked Then
                                    FLD7 = Rs1.Fields("PINBR").Value
                                    FLD8 = ""
                                Else
                                    If OptNbr6.Checked Then
                                        ' Options 6 to 9 pair CODENBR with another number and 10
                                        ' to 13 pair CBCNBR. Options 14 to 19 pair the remaining
                                        ' NBR, OURNBR, FCTYNBR and PINBR two at a time.
                                        FLD7 = Rs1.Fields("CODENBR").Value
                                        FLD8 = Rs1.Fields("NBR").Value
                                    Else
                                        If OptNbr7.Checked Then
                                            FLD7 = Rs1.Fields("CODENBR").Value
                                            FLD8 = Rs1.Fields("OURNBR").Value
                                        Else
                                            If OptNbr8.Checked Then
                                                FLD7 = Rs1.Fields("CODENBR").Value
                                                FLD8 = Rs1.Fields("FCTYNBR").Value
                                            Else
                                                If OptNbr9.Checked Then
                                                    FLD7 = Rs1.Fields("CODENBR").Value
                                                    FLD8 = Rs1.Fields("PINBR").Value
                                                Else
                                                    If OptNbr10.Checked Then
                                                        FLD7 = Rs1.Fields("CBCNBR").Value
                                                        FLD8 = Rs1.Fields("NBR").Value
                                                    Else
                                                        If OptNbr11.Checked Then
                                                            FLD7 = Rs1.Fields("CBCNBR").Value
                                                            FLD8 = Rs1.Fields("OURNBR").Value
                                                        Else
                                                            If OptNbr12.Checked Then
                                                                FLD7 = Rs1.Fields("CBCNBR").Value
                                                                FLD8 = Rs1.Fields("FCTYNBR").Value
                                                            Else
                                                                If OptNbr13.Checked Then
                                                                    FLD7 = Rs1.Fields("CBCNBR").Value
                                                                    FLD8 = Rs1.Fields("PINBR").Value
                                                                Else
                                                                    If OptNbr14.Checked Then
                                                                        FLD7 = Rs1.Fields("NBR").Value
                                                                        FLD8 = Rs1.Fields("OURNBR").Value
                                                                    Else
                                                                        If OptNbr15.Checked Then
                                                                            FLD7 = Rs1.Fields("NBR").Value
                                                                            FLD8 = Rs1.Fields("FCTYNBR").Value
                                                                        Else
                                                                            If OptNbr16.Checked Then
                                                                                FLD7 = Rs1.Fields("NBR").Value
                                                                                FLD8 = Rs1.Fields("PINBR").Value
                                                                            Else
                                                                                If OptNbr17.Checked Then
                                                                                    FLD7 = Rs1.Fields("OURNBR").Value
                                                                                    FLD8 = Rs1.Fields("FCTYNBR").Value
                                                                                Else
                                                                                    If OptNbr18.Checked Then
                                                                                        FLD7 = Rs1.Fields("OURNBR").Value
                                                                                        FLD8 = Rs1.Fields("PINBR").Value
                                                                                    Else
                                                                                        If OptNbr19.Checked Then
                                                                                            FLD7 = Rs1.Fields("FCTYNBR").Value
                                                                                            FLD8 = Rs1.Fields("PINBR").Value
                                                                                        Else
                                                                                            ' Reached when none of the OptNbr buttons 1 to 20 is
                                                                                            ' checked.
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
            ' The description family follows OptDes0, OptDes1, OptDes2 or none of them, reading
            ' DESP1, DESE1, DESC1 or DES1, and only the first 22 characters are kept. The same
            ' choice later selects the continuation description field and the price field, so
            ' these option tests must stay in step everywhere they repeat.
            If OptDes0.Checked = True Then
                FLD9 = Mid(Rs1.Fields("DESP1").Value, 1, 22)
            Else
                If OptDes1.Checked = True Then
                    FLD9 = Mid(Rs1.Fields("DESE1").Value, 1, 22)
                Else
                    If OptDes2.Checked = True Then
                        FLD9 = Mid(Rs1.Fields("DESC1").Value, 1, 22)
                    Else
                        FLD9 = Mid(Rs1.Fields("DES1").Value, 1, 22)
                    End If
                End If
            End If

            ' Figures belong on row 1 only when the item has a single row; otherwise they are
            ' blanked here and written on a later row.
            If TtlLin <= 1 Then
                ' The A1 value is placed before each figure: quantity, net weight, gross weight
                ' and measurement (FLD10, FLD13, FLD15, FLD17).
                FLD10 = Rs1.Fields("A1").Value
                ' The all-# pattern prints no decimals, and a zero SQ formats as an empty string.
                FLD11 = Format(Rs1.Fields("SQ").Value, "#######")
                ' OptDes2 switches the unit to CUNIT, matching its DESC descriptions and UPCBC
                ' price.
                If OptDes2.Checked = True Then
                    FLD12 = Rs1.Fields("CUNIT").Value
                Else
                    FLD12 = Rs1.Fields("UNIT").Value
                End If
                FLD13 = Rs1.Fields("A1").Value
                If Rs1.Fields("NW").Value <> 0 Then
                    ' This pattern keeps at least one integer digit and two decimals, so NW 0.5
                    ' gives "0.50"; a zero weight is printed as a blank cell instead.
                    FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                Else
                    FLD14 = ""
                End If
                FLD15 = Rs1.Fields("A1").Value
                If Rs1.Fields("GW").Value <> 0 Then
                    FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                Else
                    FLD16 = ""
                End If
                ' OptKind2 drops the measurement pair, leaving FLD17 and FLD18 empty.
                If OptKind2.Checked = True Then
                    FLD17 = ""
                    FLD18 = ""
                Else
                    FLD17 = Rs1.Fields("A1").Value
                    ' Measurement keeps two decimals, so MEA 1.5 gives "1.50"; a zero value stays
                    ' blank.
                    If Rs1.Fields("MEA").Value <> 0 Then
                        FLD18 = Format(Rs1.Fields("MEA").Value, "####0.00")
                    Else
                        FLD18 = ""
                    End If
                End If
                ' The unit price source follows the description choice: QUP for OptDes0 or no
                ' option, UPINV for OptDes1, UPCBC for OptDes2.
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
                ' MDCI sets the price precision: "1" gives one decimal, "3" three, "4" four, and
                ' any other value two. FLD20 multiplies the already rounded price by Q, so the
                ' amount matches the printed price. With MQUP 2.4567 and Q 100, MDCI "3" gives
                ' "2.457" and "245.70", while the default gives "2.46" and "246.00".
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
                ' FANM closes the figure set and is written only on the row that carries the
                ' figures.
                FLD21 = Rs1.Fields("FANM").Value
            Else
                ' For a multi-row item, row 1 carries no figures, so every figure cell is cleared.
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

        ' With no brand rows, rows 2 to TtlLin are all description rows and the last of them
        ' carries the figures.
        If BndLin = 0 Then
            ' Row 1 is handled above; on every continuation row the package and number cells FLD1
            ' to FLD8 are cleared.
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                ' DESVAR1 names the description field for this row by appending xxi without
                ' padding. For example, row 3 with OptDes1 reads DESE3 and row 12 reads DESE12.
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(xxi, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    End If
                End If
                ' A null or blank description leaves FLD9 to FLD21 untouched, so they keep the
                ' previous call's values while FLD1 to FLD8 are already cleared. On the last row
                ' this also means no figures are written for the item.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                    ' Rows before the last show only the description. The last row, where xxi
                    ' equals TtlLin, also carries the figure set used for single-row items on row
                    ' 1.
                    If xxi < TtlLin Then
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
                        ' This is the same figure layout as the single-row case, including the A1
                        ' values, blank zero weights and MDCI rounding. The layout appears four
                        ' times in this method, so a change to one copy needs the same change in
                        ' the others.
                        FLD9 = Mid(Rs1.Fields(DESVAR1).Value, 1, 22)
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Format(Rs1.Fields("SQ").Value, "#######")
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            FLD12 = Rs1.Fields("UNIT").Value
                        End If
                        FLD13 = Rs1.Fields("A1").Value
                        If Rs1.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        FLD15 = Rs1.Fields("A1").Value
                        If Rs1.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        If OptKind2.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If Rs1.Fields("MEA").Value <> 0 Then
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
                        ' The MDCI precision rules match row 1: the amount is the rounded price
                        ' times Q, formatted to two decimals.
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
                End If
            End If
        Else
            ' With brand rows, the description rows end at TtlLin - BndLin and never carry
            ' figures. For example, TtlLin 5 and BndLin 1 gives description rows 2 to 4 and the
            ' brand row 5.
            If xxi > 1 And xxi <= TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                ' The field name is built as in the branch above, from the OptDes prefix plus xxi,
                ' so row 2 with OptDes2 reads DESC2.
                If OptDes0.Checked = True Then
                    DESVAR1 = "DESP" + Format(xxi, "##")
                Else
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESE" + Format(xxi, "##")
                    Else
                        If OptDes2.Checked = True Then
                            DESVAR1 = "DESC" + Format(xxi, "##")
                        Else
                            DESVAR1 = "DES" + Format(xxi, "##")
                        End If
                    End If
                End If
                ' Only the description is shown here. As in the branch above, a null or blank
                ' field leaves FLD9 to FLD21 as they were.
                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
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

            ' The last BndLin rows carry the BRAND, MODELA, MODELB and YEA text in the description
            ' cell. When TtlLin and BndLin are both 1, row 1 also passes this test. The values set
            ' for row 1 above are then replaced: the package and number cells go blank and the
            ' brand text takes the description cell.
            If xxi > TtlLin - BndLin Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ""
                FLD5 = ""
                FLD6 = ""
                FLD7 = ""
                FLD8 = ""
                ' On the first brand row, a single brand row joins all four parts with single
                ' spaces and gets the figures here. With two brand rows, only BRAND and MODELA
                ' appear, and the figures wait for the next row.
                If xxi = TtlLin - BndLin + 1 Then
                    If BndLin = 1 Then
                        ' Each part is trimmed before joining, but an empty part still leaves its
                        ' separating spaces: "A", "B", a blank MODELB and "C" give "A B  C".
                        ' Unlike the description rows, this text is not cut to 22 characters.
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & Chr(32) & Trim(Rs1.Fields("MODELA").Value) & Chr(32) & Trim(Rs1.Fields("MODELB").Value) & Chr(32) & Trim(Rs1.Fields("YEA").Value)
                        FLD10 = Rs1.Fields("A1").Value
                        FLD11 = Format(Rs1.Fields("SQ").Value, "#######")
                        If OptDes2.Checked = True Then
                            FLD12 = Rs1.Fields("CUNIT").Value
                        Else
                            FLD12 = Rs1.Fields("UNIT").Value
                        End If
                        FLD13 = Rs1.Fields("A1").Value
                        If Rs1.Fields("NW").Value <> 0 Then
                            FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                        Else
                            FLD14 = ""
                        End If
                        FLD15 = Rs1.Fields("A1").Value
                        If Rs1.Fields("GW").Value <> 0 Then
                            FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                        Else
                            FLD16 = ""
                        End If
                        If OptKind2.Checked = True Then
                            FLD17 = ""
                            FLD18 = ""
                        Else
                            FLD17 = Rs1.Fields("A1").Value
                            If Rs1.Fields("MEA").Value <> 0 Then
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
                        ' FANM completes the figures on the single brand row.
                        FLD21 = Rs1.Fields("FANM").Value

                    End If
                    ' Two brand rows split the text: BRAND and MODELA go here with no figures, and
                    ' MODELB and YEA go on the next row with the figures.
                    If BndLin = 2 Then
                        FLD9 = Trim(Rs1.Fields("BRAND").Value) & Chr(32) & Trim(Rs1.Fields("MODELA").Value)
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
                ' This second brand row lies inside the block only when BndLin is 2 or more. It
                ' holds MODELB, YEA and the full figure set, the last of the four copies of that
                ' layout.
                If xxi = TtlLin - BndLin + 2 Then
                    FLD9 = Trim(Rs1.Fields("MODELB").Value) & Chr(32) & Trim(Rs1.Fields("YEA").Value)
                    FLD10 = Rs1.Fields("A1").Value
                    FLD11 = Format(Rs1.Fields("SQ").Value, "#######")
                    If OptDes2.Checked = True Then
                        FLD12 = Rs1.Fields("CUNIT").Value
                    Else
                        FLD12 = Rs1.Fields("UNIT").Value
                    End If
                    FLD13 = Rs1.Fields("A1").Value
                    If Rs1.Fields("NW").Value <> 0 Then
                        FLD14 = Format(Rs1.Fields("NW").Value, "###0.00")
                    Else
                        FLD14 = ""
                    End If
                    FLD15 = Rs1.Fields("A1").Value
                    If Rs1.Fields("GW").Value <> 0 Then
                        FLD16 = Format(Rs1.Fields("GW").Value, "###0.00")
                    Else
                        FLD16 = ""
                    End If
                    If OptKind2.Checked = True Then
                        FLD17 = ""
                        FLD18 = ""
                    Else
                        FLD17 = Rs1.Fields("A1").Value
                        If Rs1.Fields("MEA").Value <> 0 Then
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
                    ' MDCI rounding works as above: MDCI "1" with MQUP 3.26 and Q 10 gives "3.3"
                    ' and "33.00".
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
                    ' FANM is the last figure cell. On this path every FLD value from 9 to 21 is
                    ' assigned, so no figure from an earlier row remains.
                    FLD21 = Rs1.Fields("FANM").Value
                End If
            End If
        End If
    End Sub
#End Region

End Class
