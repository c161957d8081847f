' Prints table rows through the VB6-compatible Printer, using the current record of Rs1 and
' choices made on the form's option buttons. For each row it draws the vertical column rules at
' FldPnt1 to FldPnt14 and fills FLD1 to FLD13 from the record. It then prints each value at its
' column, right-aligning the numeric ones against the column's right edge. FLD12 and FLD13 come
' from a calculation that mixes class fields (MQUP, MPIC, MQRAT, MFRT, MMEA, OTEXPN, MCAC) with a
' currency rate and a measure rate worked out for each record. CY, PAGEREST, LINH, XFont and the
' PiQt fields are class state that this method reads and advances, so CY and the column positions
' are taken as already set.
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports ADODB

Partial Public Class ExpPiQtPrt
    Inherits Form

    ''' <summary>
    ''' The two layouts are separate If blocks keyed on MTIT, so any other value prints nothing and
    ''' leaves CY and PAGEREST unchanged.
    ''' </summary>
    Sub PftFldKind()
        ' In layout "1" this counts rows; in layout "2" it is fixed at 1 and later compared with
        ' TtlLin to decide whether a closing rule is drawn.
        Dim INum As Double

        ' In layout "1", TtlLin rows of height LINH are drawn; when TtlLin is below 1 the loop
        ' body never runs and only the font setup takes effect.
        If MTIT = "1" Then

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            '第一行的CY
            CY = Printer.CurrentY
            ' Row height in printer units; the rule length, the CY advance and the PAGEREST
            ' deduction all use it.
            LINH = 300
            ' XFont is used only to measure text widths for right alignment, so it has to match
            ' the font the printer prints with.
            XFont = New Font("TIMES NEW ROMAN", CSng(FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = CSng(FONTSZ)
            Printer.FontBold = False

            ' Field values are filled only on the first pass; later passes draw a fresh grid row
            ' and print whatever FLD1 to FLD13 hold at that point.
            For INum = 1 To TtlLin
                ' Each call draws one vertical rule from the row top CY down to CY + LINH, so
                ' stacked rows join into a continuous grid.
                Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH), True, False)
                Printer.Line(FldPnt14, CY, FldPnt14, (CY + LINH), True, False)
                Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH), True, False)
                Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH), True, False)
                Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH), True, False)
                Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH), True, False)
                Printer.Line(FldPnt6, CY, FldPnt6, (CY + LINH), True, False)
                Printer.Line(FldPnt7, CY, FldPnt7, (CY + LINH), True, False)
                Printer.Line(FldPnt8, CY, FldPnt8, (CY + LINH), True, False)
                Printer.Line(FldPnt9, CY, FldPnt9, (CY + LINH), True, False)
                Printer.Line(FldPnt10, CY, FldPnt10, (CY + LINH), True, False)
                Printer.Line(FldPnt11, CY, FldPnt11, (CY + LINH), True, False)
                Printer.Line(FldPnt12, CY, FldPnt12, (CY + LINH), True, False)
                Printer.Line(FldPnt13, CY, FldPnt13, (CY + LINH), True, False)
                If INum = 1 Then
                    ' Item number with a trailing dot; for example, an ITMREC of 3 gives "3.".
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") + "."
                    ' The OptNbr buttons choose which number fields go into the two number
                    ' columns: OptNbr10 leaves both blank, and when none of the listed buttons is
                    ' checked, PINBR goes into FLD2 alone.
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

                    ' The all-"#" mask shows QTY as a whole number, so 12.6 prints as "13".
                    FLD4 = Format(Rs1.Fields("QTY").Value, "#######")
                    ' Fixed four decimals, so 2.5 prints as "2.5000"; layout "2" uses a
                    ' variable-decimal mask for this column instead.
                    FLD5 = Format(Rs1.Fields("OUP").Value, "####0.0000")
                    FLD6 = Format(Rs1.Fields("OPICST").Value, "#####0.000")
                    FLD7 = Rs1.Fields("PPINO").Value
                    ' The OptDci buttons set the decimal places shown for QUP to 0, 1, 3 or 4; two
                    ' decimals are used when none of those buttons is checked.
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
                    ' The currency code is put in front of the cost only when it differs from
                    ' LocUseDolr, for example "ABC12.500". The comparison trims the code, but the
                    ' text that is concatenated is left untrimmed.
                    If Trim(Rs1.Fields("CSTDLR").Value) <> LocUseDolr Then
                        FLD9 = Rs1.Fields("CSTDLR").Value & Format(Rs1.Fields("PICST").Value, "#####0.000")
                    Else
                        FLD9 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                    End If

                    FLD10 = Format(Rs1.Fields("MEA").Value, "#0.00##")
                    FLD11 = Rs1.Fields("FCTY").Value

                    ' PiQtMfaRate is the record's own CRUSD when that is nonzero, otherwise the
                    ' RATE found in Rs100 for the code, and 1 when the record has no code or the
                    ' lookup finds no row.
                    If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                        PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                        If Rs1.Fields("CRUSD").Value <> 0 Then
                            PiQtMfaRate = Rs1.Fields("CRUSD").Value
                        Else
                            ' Requery refreshes Rs100 before the lookup, and ADO needs Index set
                            ' before Seek. A miss leaves EOF true, and the lookup moves Rs100's
                            ' current row as a side effect.
                            Rs100.Requery()
                            Rs100.Index = "DLR"
                            Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), SeekEnum.adSeekFirstEQ)
                            If Not Rs100.EOF Then
                                PiQtMfaRate = Rs100.Fields("RATE").Value
                            Else
                                ' With no rate found, MPIC enters the cost unconverted.
                                PiQtMfaRate = 1
                            End If
                        End If
                    Else
                        PiQtMfaDlr = LocUseDolr
                        PiQtMfaRate = 1
                    End If

                    ' PiQtMeaRate is 1 when CFTCBM and FRTCAC are both "2" or both not "2". It is
                    ' CbmToCftRate when only CFTCBM is "2" and CftToCbmRate when only FRTCAC is
                    ' "2". A blank CFTCBM is treated as "1" with a rate of 1.
                    If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                        PiQtMFaMea = Rs1.Fields("CFTCBM").Value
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
                    ' The freight rate scaled to the record's unit; for example, MFRT 20 with a
                    ' rate of 1 stays 20.
                    PiQtUseMfrt = MFRT * PiQtMeaRate
                    ' The guard keeps MQUP and the cost divisor MPIC * PiQtMfaRate / MQRAT
                    ' nonzero. VB's And evaluates all three tests. Example used below: MQUP 10,
                    ' OTEXPN 5, MPIC 6, PiQtMfaRate 1, MQRAT 1, PiQtUseMfrt * MMEA 1, QTY 100,
                    ' which gives a net of 9.5 and a cost of 6.
                    If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
                        ' MCAC picks one of four formulas; SAMT always equals the unrounded
                        ' percentage divided by 100, times MQUP, times QTY.
                        If MCAC = "1" Then
                            ' The net less the cost, over the cost, as a percentage: 3.5 * 100 / 6
                            ' gives "58.33".
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)), "#0.00")
                            ' Continuing the example, 0.58333 * 10 * 100 gives "583.33".
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        ElseIf MCAC = "2" Then
                            ' The freight term PiQtUseMfrt * MMEA is also taken from the net: (8.5
                            ' - 6) * 100 / 6 gives "41.67", and SAMT gives "416.67".
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)), "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        ElseIf MCAC = "3" Then
                            ' The same numerator as "2", but the divisor also adds the freight:
                            ' 2.5 * 100 / 7 gives "35.71", and SAMT gives "357.14".
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)), "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        Else
                            ' Any other MCAC measures against MQUP instead of the cost: (9.5 - 7)
                            ' / 10 * 100 gives "25.00", and SAMT gives "250.00".
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / MQUP) * 100, "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / MQUP) * 100 / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        End If
                    Else
                        ' Blank values make the last two columns print nothing for this record.
                        OPFT = ""
                        SAMT = ""
                        TAMT = TAMT + 0
                    End If

                    ' The formatted text is parsed back and reformatted with the same mask; blank
                    ' values pass through unchanged.
                    FLD12 = If(OPFT = "", "", Format(CDbl(OPFT), "#0.00"))
                    FLD13 = If(SAMT = "", "", Format(CDbl(SAMT), "######0.00"))
                End If
                ' Right alignment: the measured width times 15 is subtracted from FldChr1 +
                ' FldLen1, so the text ends at the column's right edge.
                Printer.CurrentX = (FldChr1 + FldLen1) - g.MeasureString(FLD1, XFont).Width * 15
                ' Text starts 10 units below the row's top rule.
                Printer.CurrentY = CY + 10
                Printer.Print(FLD1)

                ' Text columns (FLD2, FLD3, FLD7, FLD11) are left-aligned and start at their
                ' FldChr position.
                Printer.CurrentX = FldChr2
                Printer.CurrentY = CY + 10
                ' The font size is set again before each print, so every cell uses FONTSZ.
                Printer.FontSize = FONTSZ
                Printer.Print(FLD2)

                Printer.CurrentX = FldChr3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD3)

                Printer.CurrentX = (FldChr4 + FldLen4) - g.MeasureString(FLD4, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)

                Printer.CurrentX = (FldChr5 + FldLen5) - g.MeasureString(FLD5, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)

                Printer.CurrentX = (FldChr6 + FldLen6) - g.MeasureString(FLD6, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)

                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)

                Printer.CurrentX = (FldChr8 + FldLen8) - g.MeasureString(FLD8, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)

                Printer.CurrentX = (FldChr9 + FldLen9) - g.MeasureString(FLD9, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = (FldChr10 + FldLen10) - g.MeasureString(FLD10, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)

                Printer.CurrentX = FldChr11
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD11)

                Printer.CurrentX = (FldChr12 + FldLen12) - g.MeasureString(FLD12, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD12)

                Printer.CurrentX = (FldChr13 + FldLen13) - g.MeasureString(FLD13, XFont).Width * 15
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD13)

                ' Rect counts rows printed by layout "1" only; layout "2" does not change it.
                Rect = Rect + 1
                ' Each row uses LINH of the remaining page space held in PAGEREST.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

            Next
        End If

        ' Layout "2" prints exactly one row and draws a closing horizontal rule only when TtlLin
        ' is 1.
        If MTIT = "2" Then

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            '第一行的CY
            CY = Printer.CurrentY
            LINH = 300
            ' Only the size and weight are set here; the printer keeps whatever font name was last
            ' set, while XFont still measures with Times New Roman.
            XFont = New Font("TIMES NEW ROMAN", CSng(FONTSZ))
            Printer.FontSize = CSng(FONTSZ)
            Printer.FontBold = False

            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH), True, False)
            Printer.Line(FldPnt14, CY, FldPnt14, (CY + LINH), True, False)
            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH), True, False)
            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH), True, False)
            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH), True, False)
            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH), True, False)
            Printer.Line(FldPnt6, CY, FldPnt6, (CY + LINH), True, False)
            Printer.Line(FldPnt7, CY, FldPnt7, (CY + LINH), True, False)
            Printer.Line(FldPnt8, CY, FldPnt8, (CY + LINH), True, False)
            Printer.Line(FldPnt9, CY, FldPnt9, (CY + LINH), True, False)
            Printer.Line(FldPnt10, CY, FldPnt10, (CY + LINH), True, False)
            Printer.Line(FldPnt11, CY, FldPnt11, (CY + LINH), True, False)
            Printer.Line(FldPnt12, CY, FldPnt12, (CY + LINH), True, False)
            Printer.Line(FldPnt13, CY, FldPnt13, (CY + LINH), True, False)

            ' Because INum is set to 1, the following If always runs and fills every field for the
            ' row.
            INum = 1
            If INum = 1 Then
                    FLD1 = Format(Rs1.Fields("ITMREC").Value, "####") + "."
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

                    FLD4 = Format(Rs1.Fields("QTY").Value, "#######")
                    ' These masks show one to four decimals, so 2.5 prints as "2.5" and 2.1234 as
                    ' "2.1234", unlike the fixed decimals used in layout "1".
                    FLD5 = Format(Rs1.Fields("OUP").Value, "####0.0###")
                    FLD6 = Format(Rs1.Fields("OPICST").Value, "####0.0###")
                    FLD7 = Rs1.Fields("PPINO").Value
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
                    If Trim(Rs1.Fields("CSTDLR").Value) <> LocUseDolr Then
                        FLD9 = Rs1.Fields("CSTDLR").Value & Format(Rs1.Fields("PICST").Value, "#####0.000")
                    Else
                        FLD9 = Format(Rs1.Fields("PICST").Value, "#####0.000")
                    End If
                    FLD10 = Format(Rs1.Fields("MEA").Value, "#0.00##")
                    FLD11 = Rs1.Fields("FCTY").Value

                    ' The currency rate rule matches layout "1": CRUSD, then the Rs100 lookup,
                    ' then 1.
                    If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                        PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                        If Rs1.Fields("CRUSD").Value <> 0 Then
                            PiQtMfaRate = Rs1.Fields("CRUSD").Value
                        Else
                            Rs100.Requery()
                            Rs100.Index = "DLR"
                            Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value), SeekEnum.adSeekFirstEQ)
                            If Not Rs100.EOF Then
                                PiQtMfaRate = Rs100.Fields("RATE").Value
                            Else
                                PiQtMfaRate = 1
                            End If
                        End If
                    Else
                        PiQtMfaDlr = LocUseDolr
                        PiQtMfaRate = 1
                    End If

                    ' The measure rate rule matches layout "1"; the result again scales MFRT into
                    ' PiQtUseMfrt.
                    If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                        PiQtMFaMea = Rs1.Fields("CFTCBM").Value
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
                    PiQtUseMfrt = MFRT * PiQtMeaRate
                    ' These are the same four MCAC formulas and nonzero guard as in layout "1", so
                    ' a change to one block has to be copied to the other.
                    If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
                        If MCAC = "1" Then
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)), "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        ElseIf MCAC = "2" Then
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)), "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        ElseIf MCAC = "3" Then
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)), "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100 - (PiQtUseMfrt * MMEA)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        Else
                            OPFT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / MQUP) * 100, "#0.00")
                            SAMT = Format((((MQUP - (MQUP * OTEXPN) / 100) - (MPIC * PiQtMfaRate / MQRAT + PiQtUseMfrt * MMEA)) / MQUP) * 100 / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        End If
                    Else
                        OPFT = ""
                        SAMT = ""
                        TAMT = TAMT + 0
                    End If

                    FLD12 = If(OPFT = "", "", Format(CDbl(OPFT), "#0.00"))
                    FLD13 = If(SAMT = "", "", Format(CDbl(SAMT), "######0.00"))
            End If

            ' Placement matches layout "1": numeric cells are right-aligned by measured width, and
            ' text cells start at FldChr.
            Printer.CurrentX = (FldChr1 + FldLen1) - g.MeasureString(FLD1, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.Print(FLD1)

            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)

            Printer.CurrentX = FldChr3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)

            Printer.CurrentX = (FldChr4 + FldLen4) - g.MeasureString(FLD4, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)

            Printer.CurrentX = (FldChr5 + FldLen5) - g.MeasureString(FLD5, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)

            Printer.CurrentX = (FldChr6 + FldLen6) - g.MeasureString(FLD6, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)

            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD7)

            Printer.CurrentX = (FldChr8 + FldLen8) - g.MeasureString(FLD8, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)

            Printer.CurrentX = (FldChr9 + FldLen9) - g.MeasureString(FLD9, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)

            Printer.CurrentX = (FldChr10 + FldLen10) - g.MeasureString(FLD10, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)

            Printer.CurrentX = (FldChr12 + FldLen12) - g.MeasureString(FLD12, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)

            Printer.CurrentX = (FldChr13 + FldLen13) - g.MeasureString(FLD13, XFont).Width * 15
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD13)

            ' A bottom rule from FldPnt1 to FldPnt14 at CY + LINH closes the grid; since INum is
            ' 1, this happens only when TtlLin is 1.
            If INum = TtlLin Then
                Printer.Line(FldPnt1, (CY + LINH), FldPnt14, (CY + LINH), True, False)
            End If

            ' The single row uses LINH of the page space, and CY moves down so the next row starts
            ' below it.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
    End Sub

End Class
