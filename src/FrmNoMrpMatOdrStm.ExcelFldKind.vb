' Fills the ten shared FLD fields for rows of one order line read from the current Rs1 record,
' then hands each filled row to ExcelFldKind2. When MTIT is "1", every row from 1 to TtlLin is
' built in one loop and Rect is advanced per row; when MTIT is "2", only the single row numbered
' xxi is built. Row 1 carries the item number, the chosen number columns and the first
' description, later rows carry further description columns, and the last BndLin rows carry brand,
' model and year text. The quantity, unit, price and pack text are placed on the last row of the
' line, which is row 1 when TtlLin is 1 or less, and radio buttons on the form pick the number
' columns, the description set and the price decimals.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub ExcelFldKind()
        ' The previous font is disposed before a new one replaces it, so repeated calls do not
        ' leave the old font object alive; the printer is then given the same face and FONTSZ size
        ' as XFont.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.FontSize = FONTSZ

        Dim i = Nothing
        ' An MTIT of "1" builds every row of the record in a loop and "2" below builds one row;
        ' any other MTIT value leaves the FLD fields untouched after the font set-up.
        If MTIT = "1" Then
            ' i is the 1-based row within the current record and TtlLin is the row count, so a
            ' TtlLin of 0 or less runs no iteration and ExcelFldKind2 is not called at all.
            For i = 1 To TtlLin Step 1
                ' SAMT is the line amount: UP is first rounded through Format to the decimal count
                ' picked by the OptDci buttons, turned back into a Double and multiplied by
                ' BEODRQ. With UP 12.34 and BEODRQ 100, OptDci0 gives "12" and 1200, OptDci1 gives
                ' "12.3" and 1230, and the Else case (two decimals, used when none of OptDci0, 1,
                ' 3 or 4 is checked) gives "12.34" and 1234.
                If OptDci0.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "##########")) * Rs1.Fields("BEODRQ").Value
                ElseIf OptDci1.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#######0.0")) * Rs1.Fields("BEODRQ").Value
                ElseIf OptDci3.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#####0.000")) * Rs1.Fields("BEODRQ").Value
                ElseIf OptDci4.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "####0.0000")) * Rs1.Fields("BEODRQ").Value
                Else
                    SAMT = CDbl(Format(Rs1.Fields("UP").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value
                End If

                ' Row 1 sets the header columns and the blocks below overwrite what they need for
                ' rows 2 and up; any FLD field a later block does not assign keeps the value it
                ' held for the row before.
                If i = 1 Then
                    ' ITMREC is formatted without decimals and given a trailing dot, so an ITMREC
                    ' of 7 shows as "7.".
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                    ' The OptNbr buttons choose which number columns fill FLD2 and FLD3: OptNbr10
                    ' leaves both blank, OptNbr1 to 4 fill FLD2 alone, OptNbr5 to 8 pair NBR with
                    ' another number, OptNbr9 pairs PRONBR with PINBR, and with none checked FLD2
                    ' gets NBR. The tests run in order, so the first checked button wins.
                    If OptNbr10.Checked = True Then
                        FLD2 = ""
                        FLD3 = ""
                    ElseIf OptNbr1.Checked = True Then
                        FLD2 = Rs1.Fields("OURNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr2.Checked = True Then
                        FLD2 = Rs1.Fields("FCTYNBR").Value
                        FLD3 = ""
                    ElseIf OptNbr3.Checked = True Then
                        FLD2 = Rs1.Fields("PRONBR").Value
                        FLD3 = ""
                    ElseIf OptNbr4.Checked = True Then
                        FLD2 = Rs1.Fields("PINBR").Value
                        FLD3 = ""
                    ElseIf OptNbr5.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("OURNB2").Value
                    ElseIf OptNbr6.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("FCTYNBR").Value
                    ElseIf OptNbr7.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("PRONBR").Value
                    ElseIf OptNbr8.Checked = True Then
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = Rs1.Fields("PINBR").Value
                    ElseIf OptNbr9.Checked = True Then
                        FLD2 = Rs1.Fields("PRONBR").Value
                        FLD3 = Rs1.Fields("PINBR").Value
                    Else
                        FLD2 = Rs1.Fields("NBR").Value
                        FLD3 = ""
                    End If
                    ' OptDes1 switches the whole line between the DESP description columns and the
                    ' DES columns; the same choice drives DESVAR1 on the later rows.
                    If OptDes1.Checked = True Then
                        FLD4 = Rs1.Fields("DESP1").Value
                    Else
                        FLD4 = Rs1.Fields("DES1").Value
                    End If
                    ' For a single-row line, row 1 is also the last row, so the quantity, unit,
                    ' MDLR, price and pack text go here; otherwise row 1 gets blanks and those
                    ' values wait for the closing row.
                    If TtlLin <= 1 Then
                        FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                        FLD6 = Rs1.Fields("PUNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            ' FLD8 joins PSTA, a space, RPTMRK and UP formatted with the same
                            ' decimal choice as SAMT, with no space between RPTMRK and the price;
                            ' PSTA "A", RPTMRK "B" and UP 12.34 under the default give "A B12.34".
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                        Else
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                        End If
                        ' FLD9 is assigned only the empty string anywhere in this method.
                        FLD9 = ""
                        ' FLD10 is QNTY, PUNIT, a slash, PACK with one to four decimals, then a
                        ' fixed suffix; QNTY 12, PUNIT "PCS" and PACK 3 give "12PCS/3.0材", while a
                        ' PACK of 0.125 shows as "0.125".
                        FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        ' On rows without price data, FLD7 is six spaces rather than empty, and
                        ' every blank row below follows the same pattern.
                        FLD7 = Space$(6)
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                    End If
                End If
                ' BndLin is the number of trailing rows set aside for brand and model text; when
                ' it is 0, every row after the first is a description row.
                If BndLin = 0 Then
                    ' Since BndLin is 0 here, this range is rows 2 through TtlLin; FLD1 to FLD3
                    ' are blanked so only the first row shows the item and number columns.
                    If i > 1 And i <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            ' DESVAR1 names this row's description column by appending the row
                            ' number, so row 3 reads DESP3 or DES3 and row 12 reads DESP12 or
                            ' DES12; Rs1 must hold one such column for each row that is reached.
                            DESVAR1 = "DESP" & Format$(i, "##")
                        Else
                            DESVAR1 = "DES" & Format$(i, "##")
                        End If
                        ' FLD4 to FLD10 are assigned only when this row's description column holds
                        ' non-blank text; otherwise they keep the previous row's values.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Rows before the last are pure description rows; the last row, where
                            ' i equals TtlLin, also carries the quantity, unit, MDLR, price and
                            ' pack text.
                            If i < TtlLin Then
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = ""
                                FLD6 = ""
                                FLD7 = Space$(6)
                                FLD8 = ""
                                FLD9 = ""
                                FLD10 = ""

                            Else
                                FLD4 = Rs1.Fields(DESVAR1).Value
                                FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                                FLD6 = Rs1.Fields("PUNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                                Else
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                                End If

                                FLD9 = ""
                                FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                            End If
                        End If
                    End If
                Else
                    ' Rows 2 up to TtlLin - BndLin hold extra description text; TtlLin 5 with
                    ' BndLin 2 makes rows 2 and 3 description rows and leaves rows 4 and 5 for
                    ' brand and model.
                    If i > 1 And i <= TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & Format$(i, "##")
                        Else
                            DESVAR1 = "DES" & Format$(i, "##")
                        End If
                        ' As above, FLD4 to FLD10 change only when the description column has
                        ' text; no quantity or price is placed here because the closing row falls
                        ' among the brand rows below.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space$(6)
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""
                        End If
                    End If
                    ' The last BndLin rows hold brand, model and year text instead of a
                    ' description, with the item and number columns blank.
                    If i > TtlLin - BndLin Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        ' The first brand row is TtlLin - BndLin + 1; when BndLin is 1 it is also
                        ' the last row, so all four brand parts share FLD4 and the quantity and
                        ' price columns are filled here.
                        If i = TtlLin - BndLin + 1 Then
                            If BndLin = 1 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                                FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                                FLD6 = Rs1.Fields("PUNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                                ElseIf OptDci1.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                                ElseIf OptDci3.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                                ElseIf OptDci4.Checked = True Then
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                                Else
                                    FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                                End If
                                FLD9 = ""
                                FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                            End If
                            ' With BndLin 2 the brand text is split over two rows: this first one
                            ' gets BRAND and MODELA only, and its other columns are not reassigned
                            ' here.
                            If BndLin = 2 Then
                                FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                            End If
                        End If
                        ' The second brand row, TtlLin - BndLin + 2, gets MODELB and YEA with the
                        ' quantity and price columns; for TtlLin 5 and BndLin 2 it is row 5, while
                        ' for BndLin 1 it would be TtlLin + 1 and the loop never reaches it.
                        If i = TtlLin - BndLin + 2 Then
                            FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                            FLD6 = Rs1.Fields("PUNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                            Else
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                            End If
                            FLD9 = ""
                            FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                        End If
                    End If
                End If
                ' ExcelFldKind2 runs once per row after all assignments for that row, so it sees
                ' this row's FLD values together with the SAMT computed for the record.
                ExcelFldKind2()
                ' Rect counts the rows handed on across iterations and is advanced once per row
                ' here; the MTIT "2" path below leaves it unchanged.
                Rect += 1
            Next
        End If
        ' This path builds only the row numbered xxi, using the same rules as the loop with xxi in
        ' place of i, so each call emits one row.
        If MTIT = "2" Then
            If OptDci0.Checked = True Then
                ' SAMT is computed as in the loop, from UP rounded to the chosen decimals and
                ' multiplied by BEODRQ.
                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "##########")) * Rs1.Fields("BEODRQ").Value
            ElseIf OptDci1.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#######0.0")) * Rs1.Fields("BEODRQ").Value
            ElseIf OptDci3.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "#####0.000")) * Rs1.Fields("BEODRQ").Value
            ElseIf OptDci4.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "####0.0000")) * Rs1.Fields("BEODRQ").Value
            Else
                SAMT = CDbl(Format(Rs1.Fields("UP").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value
            End If

            ' An xxi of 1 is the header row: it gets the item number, the number columns chosen by
            ' OptNbr and the first description, plus the quantity data when TtlLin is 1 or less.
            If xxi = 1 Then
                FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") & "."
                If OptNbr10.Checked = True Then
                    FLD2 = ""
                    FLD3 = ""
                ElseIf OptNbr1.Checked = True Then
                    FLD2 = Rs1.Fields("OURNBR").Value
                    FLD3 = ""
                ElseIf OptNbr2.Checked = True Then
                    FLD2 = Rs1.Fields("FCTYNBR").Value
                    FLD3 = ""
                ElseIf OptNbr3.Checked = True Then
                    FLD2 = Rs1.Fields("PRONBR").Value
                    FLD3 = ""
                ElseIf OptNbr4.Checked = True Then
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = ""
                ElseIf OptNbr5.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("OURNB2").Value
                ElseIf OptNbr6.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("FCTYNBR").Value
                ElseIf OptNbr7.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("PRONBR").Value
                ElseIf OptNbr8.Checked = True Then
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = Rs1.Fields("PINBR").Value
                ElseIf OptNbr9.Checked = True Then
                    FLD2 = Rs1.Fields("PRONBR").Value
                    FLD3 = Rs1.Fields("PINBR").Value
                Else
                    FLD2 = Rs1.Fields("NBR").Value
                    FLD3 = ""
                End If
                If OptDes1.Checked = True Then
                    FLD4 = Rs1.Fields("DESP1").Value
                Else
                    FLD4 = Rs1.Fields("DES1").Value
                End If
                If TtlLin <= 1 Then
                    FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                    FLD6 = Rs1.Fields("PUNIT").Value
                    FLD7 = ExpTableStru.MDLR
                    If OptDci0.Checked = True Then
                        FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                    ElseIf OptDci1.Checked = True Then
                        FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                    ElseIf OptDci3.Checked = True Then
                        FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                    ElseIf OptDci4.Checked = True Then
                        FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                    Else
                        FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                    End If
                    FLD9 = ""
                    FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                Else
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space$(6)
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                End If
            End If
            ' With no brand rows, rows 2 to TtlLin take their description from DESVAR1, and the
            ' row equal to TtlLin also takes quantity, MDLR, price and pack, as in the loop.
            If BndLin = 0 Then
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" & Format$(xxi, "##")
                    Else
                        DESVAR1 = "DES" & Format$(xxi, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        If xxi < TtlLin Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
                            FLD7 = Space$(6)
                            FLD8 = ""
                            FLD9 = ""
                            FLD10 = ""

                        Else
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                            FLD6 = Rs1.Fields("PUNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                            Else
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                            End If
                            FLD9 = ""
                            FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                        End If
                    End If
                End If
            Else
                ' With brand rows, xxi values from 2 to TtlLin - BndLin are description rows whose
                ' columns change only when the description has text.
                If xxi > 1 And xxi <= TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If OptDes1.Checked = True Then
                        DESVAR1 = "DESP" & Format$(xxi, "##")
                    Else
                        DESVAR1 = "DES" & Format$(xxi, "##")
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space$(6)
                        FLD8 = ""
                        FLD9 = ""
                        FLD10 = ""
                    End If
                End If
                ' An xxi above TtlLin - BndLin is a brand row: the first one holds all brand parts
                ' plus prices when BndLin is 1, or only BRAND and MODELA when BndLin is 2.
                If xxi > TtlLin - BndLin Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = TtlLin - BndLin + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value) & " " & Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                            FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                            FLD6 = Rs1.Fields("PUNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                            ElseIf OptDci1.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                            ElseIf OptDci3.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                            ElseIf OptDci4.Checked = True Then
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                            Else
                                FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                            End If
                            FLD9 = ""
                            FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                        End If
                        If BndLin = 2 Then
                            FLD4 = Trim(Rs1.Fields("BRAND").Value) & " " & Trim(Rs1.Fields("MODELA").Value)
                        End If
                    End If
                    ' With BndLin 2 this is the last row, holding MODELB, YEA and the quantity and
                    ' price columns.
                    If xxi = TtlLin - BndLin + 2 Then
                        FLD4 = Trim(Rs1.Fields("MODELB").Value) & " " & Trim(Rs1.Fields("YEA").Value)
                        FLD5 = Format(Rs1.Fields("BEODRQ").Value, "#######")
                        FLD6 = Rs1.Fields("PUNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "##########")
                        ElseIf OptDci1.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#######0.0")
                        ElseIf OptDci3.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "#####0.000")
                        ElseIf OptDci4.Checked = True Then
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "####0.0000")
                        Else
                            FLD8 = Rs1.Fields("PSTA").Value + " " + Rs1.Fields("RPTMRK").Value + Format(Rs1.Fields("UP").Value, "######0.00")
                        End If
                        FLD9 = ""
                        FLD10 = Rs1.Fields("QNTY").Value & Rs1.Fields("PUNIT").Value & "/" & Format(Rs1.Fields("PACK").Value, "#0.0###") & "材"
                    End If
                End If
            End If
            ' The single built row is handed to ExcelFldKind2 once per call.
            ExcelFldKind2()
        End If
    End Sub
End Class
