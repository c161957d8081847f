' Prints one order item from the current Rs1 record as rows of a ruled table, using state shared
' with the rest of the form: the vertical position CY, the row height LINH, the item's line count
' TtlLin, the BndLin and BarLin counts, PrintQty, the mode flag MTIT, the line index xxi and
' PAGTRN. The option buttons on the form choose the decimals, the index column, the number columns
' and the description set. In mode "1" the routine prints all TtlLin lines of the item itself. In
' mode "2" it prints only line xxi, so the caller drives the loop. Each printed line draws its
' column rules, fills FLD1 to FLD10 by the line's position and prints them. It then lowers
' PAGEREST and moves CY down by LINH. Rs1 must point at the item and CY must be set before each
' call.
Imports ADODB
Imports System.Drawing.Printing

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

#Region "Function"
    Sub FldKind()
        '========================================================================================
        '= Print FldKind
        '========================================================================================
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Printer.FontName = "TIMES NEW ROMAN"

        ' Mode "1" prints every line of the item in one call, with the loop driven by xxi from 1
        ' to TtlLin.
        If MTIT = "1" Then
            ' The start row sits LINH below the current CY, using the LINH left from the previous
            ' row. Only after that is LINH reset to 300 for the item's own lines.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + LINH
            ' CY is synced to the new start so that every rule and text position in the loop is
            ' measured from it.
            CY = Printer.CurrentY
            ' Each item line is 300 units tall, and both the rules and the advance of CY and
            ' PAGEREST use this value.
            LINH = 300
            Printer.FontBold = False

            ' xxi is a shared variable and not a local one, so its final value after the loop
            ' stays visible to other code in the form.
            For xxi = 1 To TtlLin
                ' The outer borders at FldPnt1 and FldPnt8 are drawn with width 4, and the inner
                ' column separators with width 2. Each segment spans only this line's height, so a
                ' stack of lines forms continuous columns.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
                Printer.Line(FldPnt8, CY, FldPnt8, (CY + LINH))

                Printer.DrawWidth = 2
                Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
                Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
                Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
                Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
                Printer.Line(FldPnt6, CY, FldPnt6, (CY + LINH))
                Printer.Line(FldPnt7, CY, FldPnt7, (CY + LINH))

                ' SAMT is the line amount. The cost is first rounded to the decimals picked by the
                ' option buttons and then multiplied by PrintQty, so the amount agrees with the
                ' printed unit price. For example, with two decimals (the fallback when none of
                ' OptDci0, 1, 3 or 4 is checked), a CST of 1.236 and a PrintQty of 10 give "1.24",
                ' then 12.4, printed as "12.40". OptDci0 gives 0 decimals, OptDci1 gives 1,
                ' OptDci3 gives 3 and OptDci4 gives 4.
                If OptDci0.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * PrintQty
                Else
                    If OptDci1.Checked = True Then
                        SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * PrintQty
                    Else
                        If OptDci3.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * PrintQty
                        Else
                            If OptDci4.Checked = True Then
                                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * PrintQty
                            Else
                                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * PrintQty
                            End If
                        End If
                    End If
                End If

                ' Only the first line of an item gets the running index and the item numbers.
                ' Later lines blank FLD1 to FLD3 below.
                If xxi = 1 Then
                    ' OptIndex1 selects CSREC as the index, and otherwise ITMREC is used. The
                    ' "####" format has no leading zeros, so 7 prints as "7.".
                    If OptIndex1.Checked = True Then
                        FLD1 = Format$(Rs1.Fields("CSREC").Value, "####") & "."
                    Else
                        FLD1 = Format$(Rs1.Fields("ITMREC").Value, "####") & "."
                    End If

                    ' The OptNbr buttons choose which of NBR, OURNBR, FCTYNBR and PINBR fill the
                    ' two number columns. OptNbr10 leaves both columns empty. When no other button
                    ' matches, the final Else falls back to PINBR alone.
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
                        ' The currency code from ExpTableStru.MDLR is printed twice, once beside
                        ' the unit price and once beside the amount.
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = ExpTableStru.MDLR
                        FLD10 = Format$(SAMT, "#,###,##0.00")
                    Else
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""

                    End If
                End If

                ' With BndLin at 0 there are no brand lines, so TtlLin - BndLin equals TtlLin. The
                ' range therefore covers every line after the first, and the last line carries the
                ' totals.
                If BndLin = 0 Then
                    If (xxi > 1) And (xxi <= (TtlLin - BndLin)) Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        'Check Item Name
                        If BarLin = 0 Then
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & (Format$(xxi, "##"))
                            Else
                                DESVAR1 = "DES" & (Format$(xxi, "##"))
                            End If
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & (Format$(xxi - 1, "##"))
                            Else
                                DESVAR1 = "DES" & (Format$(xxi - 1, "##"))
                            End If
                        End If
                        ' AndAlso keeps Trim$ from running on a DBNull value. A null or blank
                        ' description does not assign any FLD4 to FLD10 value for the line.
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim$(Rs1.Fields(DESVAR1).Value) <> "" Then
                            ' Lines before the last one show only the description. The last line
                            ' adds quantity, unit, price and amount, so the totals sit at the
                            ' bottom of the item.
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
                                FLD5 = PrintQty
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                            Else
                                                FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format$(SAMT, "#,###,##0.00")
                            End If
                        End If
                    End If
                Else
                    ' When brand lines are present, they take the last BndLin lines and carry the
                    ' totals. Every description line before them shows text only, with empty
                    ' numeric and currency columns.
                    If (xxi > 1) And (xxi <= (TtlLin - BndLin)) Then
                        FLD1 = ""
                        FLD2 = ""
                        FLD3 = ""
                        'Check Item Name
                        If BarLin = 0 Then
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & (Format$(xxi, "##"))
                            Else
                                DESVAR1 = "DES" & (Format$(xxi, "##"))
                            End If
                        Else
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & (Format$(xxi - 1, "##"))
                            Else
                                DESVAR1 = "DES" & (Format$(xxi - 1, "##"))
                            End If
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim$(Rs1.Fields(DESVAR1).Value) <> "" Then
                            FLD4 = Rs1.Fields(DESVAR1).Value
                            FLD5 = ""
                            FLD6 = ""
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
                        If xxi = (TtlLin - BndLin) + 1 Then
                            ' One brand line puts brand, both models and year together on one
                            ' line, along with the totals.
                            If BndLin = 1 Then
                                FLD4 = Trim$(Rs1.Fields("BRAND").Value) & " " & Trim$(Rs1.Fields("MODELA").Value) & " " & Trim$(Rs1.Fields("MODELB").Value) & " " & Trim$(Rs1.Fields("YEA").Value)
                                FLD5 = PrintQty
                                FLD6 = Rs1.Fields("UNIT").Value
                                FLD7 = ExpTableStru.MDLR
                                If OptDci0.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                                Else
                                    If OptDci1.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                                    Else
                                        If OptDci3.Checked = True Then
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                        Else
                                            If OptDci4.Checked = True Then
                                                FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                            Else
                                                FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                            End If
                                        End If
                                    End If
                                End If
                                FLD9 = ExpTableStru.MDLR
                                FLD10 = Format$(SAMT, "#,###,##0.00")
                            End If
                            ' With two brand lines, the first shows only brand and MODELA. MODELB
                            ' and year move to the next line, which also takes the totals.
                            If BndLin = 2 Then FLD4 = Trim$(Rs1.Fields("BRAND").Value) & " " & Trim$(Rs1.Fields("MODELA").Value)
                        End If
                        ' This line is reached only when BndLin is 2 or more. It gets MODELB, the
                        ' year and the quantity, unit, price and amount.
                        If xxi = (TtlLin - BndLin) + 2 Then
                            FLD4 = Trim$(Rs1.Fields("MODELB").Value) & " " & Trim$(Rs1.Fields("YEA").Value)
                            FLD5 = PrintQty
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format$(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If


                '--------------------------------
                '  PRINT LINE OF RECORD PROCESS
                '--------------------------------
                Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
                ' All fields share the baseline CY + 10, which sets the text a little below the
                ' top of the row.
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

                Printer.CurrentX = FldChr4
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD4)

                ' The quantity is right-aligned in column 5 with an extra 25 units of margin,
                ' which keeps it clear of the separator.
                Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD5)

                Printer.CurrentX = FldChr6
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD6)

                Printer.CurrentX = FldChr7
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD7)

                ' The unit price is right-aligned using FldChr8 together with FldLen7, and the
                ' amount below uses FldChr10 with FldLen8. Any change to the column geometry must
                ' keep these pairings.
                Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD8)

                Printer.CurrentX = FldChr9
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD9)

                Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(FLD10)


                ' Rect counts the lines printed in mode "1". Mode "2" does not change it.
                Rect = Rect + 1

                ' PAGEREST tracks the space left on the page and drops by one row height per line.
                ' Advancing CY makes the next line start directly below this one.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

            Next
        End If

        ' Mode "2" prints a single line, the one selected by the current xxi, so the caller must
        ' set xxi and loop over 1 to TtlLin itself. Unlike mode "1", CY is not moved to the new
        ' CurrentY here, so rows are drawn from the CY the caller passes in.
        If MTIT = "2" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY + LINH
            LINH = 300

            ' The rules are the same as in mode "1": thick outer borders and thin inner separators
            ' for this one row.
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, (CY + LINH))
            Printer.Line(FldPnt8, CY, FldPnt8, (CY + LINH))

            Printer.DrawWidth = 2

            Printer.Line(FldPnt2, CY, FldPnt2, (CY + LINH))
            Printer.Line(FldPnt3, CY, FldPnt3, (CY + LINH))
            Printer.Line(FldPnt4, CY, FldPnt4, (CY + LINH))
            Printer.Line(FldPnt5, CY, FldPnt5, (CY + LINH))
            Printer.Line(FldPnt6, CY, FldPnt6, (CY + LINH))
            Printer.Line(FldPnt7, CY, FldPnt7, (CY + LINH))

            ' The font size and weight are set before any text is printed, so FLD1 uses FONTSZ
            ' from the start in this mode.
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            If OptDci0.Checked = True Then
                SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#########0")) * PrintQty
            Else
                If OptDci1.Checked = True Then
                    SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#######0.0")) * PrintQty
                Else
                    If OptDci3.Checked = True Then
                        SAMT = CDbl(Format(Rs1.Fields("CST").Value, "#####0.000")) * PrintQty
                    Else
                        If OptDci4.Checked = True Then
                            SAMT = CDbl(Format(Rs1.Fields("CST").Value, "####0.0000")) * PrintQty
                        Else
                            SAMT = CDbl(Format(Rs1.Fields("CST").Value, "######0.00")) * PrintQty
                        End If
                    End If
                End If
            End If

            ' Field selection repeats mode "1" for the given xxi. The one difference is that empty
            ' currency columns use Space(6) on description lines even when brand lines follow.
            If xxi = 1 Then

                If OptIndex1.Checked = True Then
                    FLD1 = Format$(Rs1.Fields("CSREC").Value, "####") & "."
                Else
                    FLD1 = Format$(Rs1.Fields("ITMREC").Value, "####") & "."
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
                    FLD7 = ExpTableStru.MDLR
                    If OptDci0.Checked = True Then
                        FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                    Else
                        If OptDci1.Checked = True Then
                            FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                        Else
                            If OptDci3.Checked = True Then
                                FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                            Else
                                If OptDci4.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                Else
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                End If
                            End If
                        End If
                    End If
                    FLD9 = ExpTableStru.MDLR
                    FLD10 = Format$(SAMT, "#,###,##0.00")
                Else
                    FLD5 = ""
                    FLD6 = ""
                    FLD7 = Space(6)
                    FLD8 = ""
                    FLD9 = Space(6)
                    FLD10 = ""
                End If
            End If

            '**-*-*****-*-*******************
            If BndLin = 0 Then
                If (xxi > 1) And (xxi <= (TtlLin - BndLin)) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    'Check Item Name
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & (Format$(xxi, "##"))
                        Else
                            DESVAR1 = "DES" & (Format$(xxi, "##"))
                        End If
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & (Format$(xxi - 1, "##"))
                        Else
                            DESVAR1 = "DES" & (Format$(xxi - 1, "##"))
                        End If
                    End If
                    ' A null or blank description again does not assign any FLD4 to FLD10 value
                    ' for this line.
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim$(Rs1.Fields(DESVAR1).Value) <> "" Then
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
                            FLD5 = PrintQty
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format$(SAMT, "#,###,##0.00")
                        End If
                    End If
                End If
            Else
                If (xxi > 1) And (xxi <= (TtlLin - BndLin)) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    'Check Item Name
                    If BarLin = 0 Then
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & (Format$(xxi, "##"))
                        Else
                            DESVAR1 = "DES" & (Format$(xxi, "##"))
                        End If
                    Else
                        If OptDes1.Checked = True Then
                            DESVAR1 = "DESP" & (Format$(xxi - 1, "##"))
                        Else
                            DESVAR1 = "DES" & (Format$(xxi - 1, "##"))
                        End If
                    End If
                    If Not IsDBNull(Rs1.Fields(DESVAR1).Value) AndAlso Trim$(Rs1.Fields(DESVAR1).Value) <> "" Then
                        FLD4 = Rs1.Fields(DESVAR1).Value
                        FLD5 = ""
                        FLD6 = ""
                        FLD7 = Space(6)
                        FLD8 = ""
                        FLD9 = Space(6)
                        FLD10 = ""
                    End If
                End If
                ' The brand lines come last, with the same layout as in mode "1": one combined
                ' line when BndLin is 1, or two lines when it is 2 with the totals on the second.
                If xxi > (TtlLin - BndLin) Then
                    FLD1 = ""
                    FLD2 = ""
                    FLD3 = ""
                    If xxi = (TtlLin - BndLin) + 1 Then
                        If BndLin = 1 Then
                            FLD4 = Trim$(Rs1.Fields("BRAND").Value) & " " & Trim$(Rs1.Fields("MODELA").Value) & " " & Trim$(Rs1.Fields("MODELB").Value) & " " & Trim$(Rs1.Fields("YEA").Value)
                            FLD5 = PrintQty
                            FLD6 = Rs1.Fields("UNIT").Value
                            FLD7 = ExpTableStru.MDLR
                            If OptDci0.Checked = True Then
                                FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                            Else
                                If OptDci1.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                                Else
                                    If OptDci3.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                    Else
                                        If OptDci4.Checked = True Then
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                        Else
                                            FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                        End If
                                    End If
                                End If
                            End If
                            FLD9 = ExpTableStru.MDLR
                            FLD10 = Format$(SAMT, "#,###,##0.00")
                        End If
                        If BndLin = 2 Then FLD4 = Trim$(Rs1.Fields("BRAND").Value) & " " & Trim$(Rs1.Fields("MODELA").Value)
                    End If
                    If xxi = (TtlLin - BndLin) + 2 Then
                        FLD4 = Trim$(Rs1.Fields("MODELB").Value) & " " & Trim$(Rs1.Fields("YEA").Value)
                        FLD5 = PrintQty
                        FLD6 = Rs1.Fields("UNIT").Value
                        FLD7 = ExpTableStru.MDLR
                        If OptDci0.Checked = True Then
                            FLD8 = Format$(Rs1.Fields("CST").Value, "#########0")
                        Else
                            If OptDci1.Checked = True Then
                                FLD8 = Format$(Rs1.Fields("CST").Value, "#######0.0")
                            Else
                                If OptDci3.Checked = True Then
                                    FLD8 = Format$(Rs1.Fields("CST").Value, "#####0.000")
                                Else
                                    If OptDci4.Checked = True Then
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "####0.0000")
                                    Else
                                        FLD8 = Format$(Rs1.Fields("CST").Value, "######0.00")
                                    End If
                                End If
                            End If
                        End If
                        FLD9 = ExpTableStru.MDLR
                        FLD10 = Format$(SAMT, "#,###,##0.00")
                    End If
                End If
            End If

            '--------------------------------
            '  PRINT LINE OF RECORD PROCESS
            '--------------------------------
            Printer.CurrentX = FldChr1 + FldLen1 - (g.MeasureString(FLD1, XFont).Width * 15)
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

            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)

            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15) - 25
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD5)

            Printer.CurrentX = FldChr6
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD6)

            Printer.CurrentX = FldChr7
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' The currency code in column 7 is printed only while PAGTRN is "Y". Otherwise six
            ' spaces go out in its place.
            If PAGTRN = "Y" Then
                Printer.Print(FLD7)
            Else
                Printer.Print(Space(6))
            End If

            Printer.CurrentX = FldChr8 + FldLen7 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)

            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' PAGTRN is reset to "N" only after column 9, so both currency codes appear together
            ' on one line. Every later line prints blanks there until other code sets PAGTRN back
            ' to "Y".
            If PAGTRN = "Y" Then
                Printer.Print(FLD9)
                PAGTRN = "N"
            Else
                Printer.Print(Space(6))
            End If


            '**********
            Printer.CurrentX = FldChr10 + FldLen8 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)

            ' After the item's last line, a thin horizontal rule from FldPnt1 to FldPnt8 closes
            ' the item's block at the bottom of the row.
            If xxi = TtlLin Then
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, (CY + LINH), FldPnt8, (CY + LINH))
            End If

            ' As in mode "1", the page budget shrinks and CY moves down one row. The caller needs
            ' both values before printing the next xxi.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

        End If
    End Sub
#End Region


End Class
