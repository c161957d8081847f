Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out one order item over one or more sheet lines. MTIT = "1" writes all lines of the
    ''' item in a loop, and MTIT = "2" writes only the line for the current xxi. Any other value of
    ''' MTIT writes nothing.
    ''' </summary>
    Public Sub FldKindold()
        'OLD
        If MTIT = "1" Then
            ' Writes TtlLin lines for the current record in Rs1. If TtlLin is below 1, nothing is
            ' written.
            For xxi = 1 To TtlLin
                ' The first checked option in the order OptDci0, OptDci1, OptDci3, OptDci4 decides
                ' the pattern. If TSHQTY is larger than QTY, the quantity and so SAMT come out
                ' negative.
                If OptDci0.Checked = True Then
                    ' The amount is built from the price already rounded to the chosen decimal
                    ' places, so it always equals the printed unit price times the quantity. For
                    ' example, CST 2.456 at the default two places becomes 2.46, and 2.46 × (12 −
                    ' 2) gives 24.60 rather than 24.56. SAMT is the same on every pass of the
                    ' loop, so later lines can reuse it.
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "##########")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    ' One decimal: CST 2.456 formats as "2.5", so with a quantity of 10 SAMT is
                    ' 25.
                    If OptDci1.Checked = True Then
                        SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    Else
                        ' Three decimals: CST 2.4567 formats as "2.457". The "0" before the point
                        ' in each pattern keeps a price below 1 from losing its leading zero, so
                        ' 0.5 gives "0.500".
                        If OptDci3.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            ' The patterns give 0, 1, 3 or 4 decimal places. Format rounds to
                            ' those places, so for example 2.45678 at four places becomes 2.4568.
                            If OptDci4.Checked = True Then
                                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            Else
                                ' Two decimal places is the fallback when none of OptDci0,
                                ' OptDci1, OptDci3 or OptDci4 is checked.
                                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                            End If
                        End If
                    End If
                End If
                ' Only the first line of an item receives the index and reference numbers. Later
                ' lines clear them.
                If xxi = 1 Then
                    ' Four digit placeholders do not cut longer numbers, so record 12345 gives
                    ' "12345.", while record 0 gives only the period because "#" shows nothing for
                    ' zero.
                    If OptIndex1.Checked = True Then
                        ' The record number is followed by a period, so 7 becomes "7.".
                        FLD1 = Format(Rs1.Fields("CSREC").Value, "####") & "."
                    Else
                        ' ITMREC is used whenever OptIndex1 is not checked, including when no
                        ' index option is checked at all.
                        FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    End If
                    ' OptNbr10 leaves both reference columns empty. OptNbr4 to OptNbr9 fill both
                    ' with pairs, and OptNbr1 to OptNbr3 fill only FLD2.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    Else
                        ' After OptNbr10, options 1 to 9 are tried in order, and the first checked
                        ' one sets FLD2 and FLD3.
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
                                    ' In the paired choices FLD2 takes PINBR under OptNbr4 to
                                    ' OptNbr6 and NBR under OptNbr7 and OptNbr8, while OptNbr9
                                    ' pairs OURNBR with FCTYNBR.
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
                                                            ' When no option is checked, only PINBR is shown.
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
                            ' OptDes1 switches every description lookup between the DESP and DES
                            ' columns, here for column 1 and on later lines through DESVAR1.
                            FLD4 = Rs1.Fields("DESP1").Value
                        Else
                            FLD4 = Rs1.Fields("DES1").Value
                        End If
                    Else
                        ' The barcode is prefixed with "BARCODE: ", so a barcode 4711 prints as
                        ' "BARCODE: 4711".
                        FLD4 = "BARCODE: " & Rs1.Fields("BARCODENBR").Value
                    End If
                    ' Inside the loop xxi is 1 here, so this test marks a one-line item, whose
                    ' only line must carry the quantity, unit, price and amount.
                    If TtlLin <= 1 Then
                        ' For example, QTY 12 and TSHQTY 2 give 10; the value is stored without a
                        ' format pattern.
                        FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = MDLR
                        If OptDci0.Checked = True Then
                            ' FLD8 must use the same pattern as the SAMT calculation above. If the
                            ' two differ, the printed price and the amount will not agree.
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
                        ' The amount always uses two decimals with thousands separators, whatever
                        ' places were chosen for the unit price. For example, 1234.5 becomes
                        ' "1,234.50".
                        FLD10 = Format(SAMT, "#,###,##0.00")
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        ' The two MDLR columns get six spaces instead of being emptied, unlike the
                        ' other blank fields.
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' BndLin counts the brand lines at the end of the item, and the lines from 2 to
                ' TtlLin − BndLin are description lines.
                If BndLin = 0 Then
                    ' BndLin is 0 in this branch, so the upper bound is just TtlLin, and every
                    ' line after the first is a description line.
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
                        ' AndAlso makes sure Trim runs only on a non-null value. A blank or null
                        ' description column skips this assignment, so FLD4 to FLD10 are not set
                        ' on that pass.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Without brand lines, the final description line carries the
                            ' quantity, unit, price and amount. Earlier description lines leave
                            ' those fields blank.
                            If xxi < TtlLin Then
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space(6)
                                FLD8 = ""
                                FLD9 = Space(6)
                                FLD10 = ""
                            Else
                                ' Reached only on the last line, where xxi equals TtlLin. If that
                                ' line's description column is null or blank this block is
                                ' skipped, and no line of the item receives the figures.
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                ' As in the other branches, the quantity is the raw difference.
                                FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
                                ' SAMT was computed at the top of this same pass, so the amount
                                ' matches the FLD8 price set just above.
                                FLD10 = Format(SAMT, "#,###,##0.00")
                            End If
                        End If
                    End If
                Else
                    ' With brand lines present, the figures go on the last brand line, so
                    ' description lines never carry quantity or price here.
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
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space(6)
                            FLD8 = ""
                            FLD9 = Space(6)
                            FLD10 = ""
                        End If
                    End If
                    If xxi > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        ' This is the first brand line: with BndLin 1 it is also the last line and
                        ' gets the full brand text plus the figures, and with BndLin 2 it is the
                        ' line before the last.
                        If xxi = TtlLin - BndLin + 1 Then
                            If BndLin = 1 Then
                                ' Each part is trimmed and joined with single spaces, so column
                                ' padding from the recordset does not widen the text.
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                                ' FLD5 is the same QTY − TSHQTY difference used for SAMT, so the
                                ' printed amount is this quantity times the printed price, rounded
                                ' to two decimals.
                                FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
                            ' When BndLin is 2, the first brand line sets only FLD4. FLD5 to FLD10
                            ' keep their blank values from the earlier lines, because the figures
                            ' go on the following line.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' This is the second brand line. It exists only when BndLin is 2, and it
                        ' is the last line, so it carries quantity, unit, price and amount.
                        If xxi = TtlLin - BndLin + 2 Then
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
                ' This runs once per line. Any FLD value not assigned on this pass still holds
                ' what the previous pass left in it when this call writes it out.
                FldExcel2()
            Next xxi
        End If
        ' This check is a separate If rather than an ElseIf, but MTIT cannot equal both "1" and
        ' "2", so at most one branch runs per call.
        If MTIT = "2" Then
            ' SAMT is recomputed on every call, even for lines that print no amount, so it always
            ' reflects the current record when the line that prints it is built.
            If OptDci0.Checked = True Then
                ' As in the loop, the amount uses the rounded price so that it matches the printed
                ' unit price.
                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "##########")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
            Else
                ' One decimal: CST 3.14 formats as "3.1", so a quantity of 4 gives SAMT 12.4.
                If OptDci1.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                Else
                    If OptDci3.Checked = True Then
                        SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                    Else
                        If OptDci4.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            SAMT = CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        End If
                    End If
                End If
            End If
            ' This branch writes only one line per call, for whatever value xxi holds on entry,
            ' because nothing in this branch assigns it. The caller must set xxi, and keep it
            ' between 1 and TtlLin, before each call. Apart from that, the layout rules match the
            ' MTIT = "1" loop.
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
                    ' After OptNbr10, options 1 to 9 are tried in order, and the first checked one
                    ' sets both reference fields.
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
                If BarLin = 0 Then
                    If OptDes1.Checked = True Then
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If
                Else
                    FLD4 = "BARCODE: " & Rs1.Fields("BARCODENBR").Value
                End If
                ' xxi is 1 here, so a TtlLin of 1 marks a one-line item whose only line carries
                ' the figures.
                If TtlLin <= 1 Then
                    FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
            If BndLin = 0 Then
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            ' For a call with xxi 2 and BarLin 0, this reads DES2, or DESP2 when
                            ' OptDes1 is checked.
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
                    ' A null or blank column leaves FLD4 to FLD10 as the previous call set them,
                    ' so FldExcel2 writes that earlier text again for this line.
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        ' Only the call for the last line, where xxi equals TtlLin, carries the
                        ' figures; calls for earlier lines blank them.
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
                            FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
                        ' Description lines above the brand block never carry figures, so the
                        ' figure columns are blanked even on the line just before the brand block.
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    ' With BndLin 1, TtlLin − BndLin + 1 equals TtlLin, so the single brand line
                    ' is the last line and holds all four brand parts together with the figures.
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' With xxi between 1 and TtlLin, this matches only when BndLin is 2 or more;
                    ' for BndLin 2 it is the last line, which carries the figures.
                    If xxi = TtlLin - BndLin + 2 Then
                        ' Only MODELB and YEA go here, because BRAND and MODELA were placed on the
                        ' line before.
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        FLD5 = Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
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
            ' This writes the single line built for the current xxi.
            FldExcel2()
        End If
    End Sub
End Class
