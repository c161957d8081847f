' Prints the heading block of a trade document (invoice, packing, weight, proforma or price list)
' onto Printer, working through fields shared across the form class rather than through
' parameters. EngTitle reads the company details, the document codes in ExpTableStru,
' ProSinMdl01.CaseType and the form's text boxes, and writes its results back into CY, PAGEREST,
' PIQTTLE, NoTitleHigh, XFont, Xsz, CX and TX. Only the "0" layout chooses PIQTTLE and adds to
' NoTitleHigh, so the "1" and "2" layouts print the title and reserve the gap that earlier code
' left in those fields. Letterhead lines are measured and retried at smaller sizes until they fit,
' and the other rows are placed from the measured widths of their labels and values. Layout "2"
' also reads FldPnt1, FldPnt8 and FldPnt11 to draw its table rules.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 列印發票標題
    ''' </summary>
    Sub EngTitle()

        ' Draws the header for the document type in ExpTableStru.PRTFORM. MTIT picks the layout:
        ' "0" prints the full letterhead, while "1" and "2" print the company name only. Every
        ' step moves CY down and takes the same amount off PAGEREST, so the two stay in step for
        ' the item lines that follow. The Print and Line calls guarded by TOPRINT are skipped
        ' unless it is "Y", but CY and PAGEREST still advance as if they ran. CY starts at 600
        ' when OURCO is blank and at 400 otherwise.
        If Trim(OURCO) = "" Then
            ' Trim makes a name made only of spaces count as blank, so such a name also starts at
            ' 600.
            CY = 600
        Else
            CY = 400
        End If

        ' The three MTIT tests are separate If blocks, not an ElseIf chain. Any value other than
        ' "0", "1" or "2" matches none of them, so the call only sets the starting CY and prints
        ' nothing.
        If MTIT = "0" Then
            ' Printer's font settings control how the text is printed, while XFont is a separate
            ' Font used only for measuring. The two start at the same face and size here, but each
            ' later step sets them on its own.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False
            Printer.FontBold = False
            XFont = New Font("TIMES NEW ROMAN", 20)
            ' Xsz keeps both the width, used to centre the name, and the height, used to step CY
            ' and PAGEREST.
            Xsz = g.MeasureString(OURCO, XFont)
            ' Sizes from MeasureString are multiplied by 15 to bring them into the printer's
            ' coordinate units. 10773 is the usable width, starting at X = 300. A string is
            ' centred by adding half the spare width to 300. For example, a name measuring 600
            ' becomes 9000 wide, leaving 1773, so it starts at 300 + 886.5 = 1186.5.
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then
                    Printer.Print(OURCO)
                End If
                ' PAGEREST falls by the same amount that CY rises. With a measured height of 30,
                ' the step is 10 + 450 = 460.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                ' At 20 point the name is wider than 10773, so it is measured again at 18. Each
                ' later size is tried only when the one before it fails.
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then
                        Printer.Print(OURCO)
                    End If
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    ' The third size tried for the company name is 14 point.
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then
                            Printer.Print(OURCO)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        ' 12 point is the last size tried for the company name.
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        ' If the name is too wide even at 12 point, nothing is printed and neither
                        ' CY nor PAGEREST moves, so the first address line starts at CY's opening
                        ' value.
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then
                                Printer.Print(OURCO)
                            End If
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' Each address line shrinks from 12 down to 9 point in the same way as the company
            ' name. A line that does not fit even at 9 point is skipped without moving CY.
            XFont = New Font("TIMES NEW ROMAN", 12)
            ' The first address line always starts its trial at 12 point, whatever size the
            ' company name ended at.
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then
                    Printer.Print(OURADD1)
                End If
                ' The step follows the same rule as for the name: 10 plus the scaled height, taken
                ' from both CY and PAGEREST.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                ' 11 point is tried only because the line was too wide at 12.
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then
                        Printer.Print(OURADD1)
                    End If
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then
                            Printer.Print(OURADD1)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        ' The 10-point attempt moves CY by the 10-point height, so a smaller font
                        ' also gives a shorter step.
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        ' 9 point is the smallest size tried for an address line.
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then
                                Printer.Print(OURADD1)
                            End If
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If

            ' NoTitleHigh collects the heights of the address and contact lines in this layout.
            ' Layouts "1" and "2" skip those lines and add NoTitleHigh back when Text50 is blank.
            ' Xsz here is the last size measured for OURADD1, even when that line was too wide to
            ' print.
            NoTitleHigh = NoTitleHigh + Xsz.Height * 15
            ' OURADD2 repeats the 12 to 9 point trial without regard to the size OURADD1 ended at,
            ' so the two address lines can print at different sizes.
            XFont = New Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then
                    Printer.Print(OURADD2)
                End If
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD2, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then
                        Printer.Print(OURADD2)
                    End If
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then
                            Printer.Print(OURADD2)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then
                                Printer.Print(OURADD2)
                            End If
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' As with OURADD1, this adds the height from the last size tried for OURADD2. Within
            ' this method NoTitleHigh is only ever added to and never set back, so its total also
            ' includes whatever it held on entry.
            NoTitleHigh = NoTitleHigh + Xsz.Height * 15
            ' For the three Mexico forms, the third item on the contact line is MUNINBR instead of
            ' OUREMAIL, and it is underlined.
            If ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "MEXICOPI" Or _
            ExpTableStru.PRTFORM = "MEXICOPK" Then
                ' The Mexico contact line restarts its trial at 12 point instead of keeping the
                ' size the address lines ended at.
                XFont = New Font("TIMES NEW ROMAN", 12)
                Xsz = g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont)
                ' The fit test measures the three texts run together with no separators. The gaps
                ' placed between them come out of the spare width that is left.
                If g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15 <= 10773 Then
                    ' The phone text is not centred. It always starts at the left margin of 300.
                    Printer.CurrentX = 300
                    Printer.CurrentY = CY
                    Printer.FontSize = 12
                    If TOPRINT = "Y" Then
                        Printer.Print(OURTEL)
                    End If
                    ' The three contact items share one line with equal gaps. The spare width is
                    ' split into thirds. The fax starts one third after the end of the phone text,
                    ' and the third item starts two thirds after the end of the phone and fax
                    ' text. With a combined width of 9000 the spare is 1773, so each gap is 591.
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 12
                    If TOPRINT = "Y" Then
                        Printer.Print(OURFAX)
                    End If
                    ' For example, if phone and fax together measure 6000 after scaling and the
                    ' spare width is 1773, the third item starts at 300 + 6000 + 1182 = 7482.
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 12
                    If TOPRINT = "Y" Then
                        ' Underline is switched off straight after MUNINBR so that later text is
                        ' not underlined.
                        Printer.FontUnderline = True
                        Printer.Print(MUNINBR)
                        Printer.FontUnderline = False
                    End If
                    ' The row height comes from OURTEL alone in the current font, not from the
                    ' combined string.
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                Else
                    ' Each smaller size is used only if the whole contact line failed to fit at
                    ' the size before it.
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    If g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300
                        Printer.CurrentY = CY
                        Printer.FontSize = 11
                        If TOPRINT = "Y" Then
                            Printer.Print(OURTEL)
                        End If
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 11
                        If TOPRINT = "Y" Then
                            Printer.Print(OURFAX)
                        End If
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 11
                        If TOPRINT = "Y" Then
                            Printer.FontUnderline = True
                            Printer.Print(MUNINBR)
                            Printer.FontUnderline = False
                        End If
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        If g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300
                            Printer.CurrentY = CY
                            Printer.FontSize = 10
                            If TOPRINT = "Y" Then
                                Printer.Print(OURTEL)
                            End If
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 10
                            If TOPRINT = "Y" Then
                                Printer.Print(OURFAX)
                            End If
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 10
                            If TOPRINT = "Y" Then
                                Printer.FontUnderline = True
                                Printer.Print(MUNINBR)
                                Printer.FontUnderline = False
                            End If
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                        Else
                            ' 9 point is the last size tried. If the line still does not fit, none
                            ' of the three items prints and CY stays where it was.
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            If g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15 <= 10773 Then
                                Printer.CurrentX = 300
                                Printer.CurrentY = CY
                                Printer.FontSize = 9
                                If TOPRINT = "Y" Then
                                    Printer.Print(OURTEL)
                                End If
                                Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3
                                Printer.CurrentY = CY
                                Printer.FontSize = 9
                                If TOPRINT = "Y" Then
                                    Printer.Print(OURFAX)
                                End If
                                Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & MUNINBR, XFont).Width * 15) / 3
                                Printer.CurrentY = CY
                                Printer.FontSize = 9
                                If TOPRINT = "Y" Then
                                    Printer.FontUnderline = True
                                    Printer.Print(MUNINBR)
                                    Printer.FontUnderline = False
                                End If
                                PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                                CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                            End If
                        End If
                    End If
                End If
                ' If no size fitted, XFont is left at 9 point, and the 9-point height of OURTEL is
                ' still added to NoTitleHigh even though nothing was printed and CY did not move.
                NoTitleHigh = NoTitleHigh + g.MeasureString(OURTEL, XFont).Height * 15
            Else
                ' Outside the Mexico forms, the contact line is first measured with the font left
                ' in XFont by the OURADD2 step.
                If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300
                    Printer.CurrentY = CY
                    Printer.FontSize = 12
                    If TOPRINT = "Y" Then
                        Printer.Print(OURTEL)
                    End If
                    ' The fax is placed one third of the spare width after the measured end of the
                    ' phone text, in the same way as on the Mexico line.
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 12
                    If TOPRINT = "Y" Then
                        Printer.Print(OURFAX)
                    End If
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 12
                    If TOPRINT = "Y" Then
                        Printer.Print(OUREMAIL)
                    End If
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                Else
                    ' From here the line falls back through 11, 10 and 9 point, as the Mexico line
                    ' does, with OUREMAIL as the third item.
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300
                        Printer.CurrentY = CY
                        Printer.FontSize = 11
                        If TOPRINT = "Y" Then
                            Printer.Print(OURTEL)
                        End If
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 11
                        If TOPRINT = "Y" Then
                            Printer.Print(OURFAX)
                        End If
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 11
                        If TOPRINT = "Y" Then
                            Printer.Print(OUREMAIL)
                        End If
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 10)
                        If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300
                            Printer.CurrentY = CY
                            Printer.FontSize = 10
                            If TOPRINT = "Y" Then
                                Printer.Print(OURTEL)
                            End If
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 10
                            If TOPRINT = "Y" Then
                                Printer.Print(OURFAX)
                            End If
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 10
                            If TOPRINT = "Y" Then
                                Printer.Print(OUREMAIL)
                            End If
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                        Else
                            XFont = New Font("TIMES NEW ROMAN", 9)
                            If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                                Printer.CurrentX = 300
                                Printer.CurrentY = CY
                                Printer.FontSize = 9
                                If TOPRINT = "Y" Then
                                    Printer.Print(OURTEL)
                                End If
                                Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                                Printer.CurrentY = CY
                                Printer.FontSize = 9
                                If TOPRINT = "Y" Then
                                    Printer.Print(OURFAX)
                                End If
                                Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                                Printer.CurrentY = CY
                                Printer.FontSize = 9
                                If TOPRINT = "Y" Then
                                    Printer.Print(OUREMAIL)
                                End If
                                PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                                CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                            End If
                        End If
                    End If
                End If
                ' The same accumulation as on the Mexico line: the height of OURTEL in whichever
                ' font XFont last held, whether or not the line was printed.
                NoTitleHigh = NoTitleHigh + g.MeasureString(OURTEL, XFont).Height * 15
            End If

            ' A fixed gap of 100 separates the letterhead from the document title.
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            ' PIQTTLE is chosen from PRTFORM. For a form code not listed here, it keeps the value
            ' it already had.
            If ExpTableStru.PRTFORM = "INPRNT" Or _
                ExpTableStru.PRTFORM = "PIFBND" Or _
                ExpTableStru.PRTFORM = "NCMINV" Or _
                ExpTableStru.PRTFORM = "NTURMK" Or _
                ExpTableStru.PRTFORM = "RTMEXICO" Then
                ' Five form codes share the INVOICE title. RTMEXICO is the only Mexico code that
                ' gets it.
                PIQTTLE = "INVOICE"
            ElseIf ExpTableStru.PRTFORM = "WTPRNT" Then
                ' WTPRNT is the only form code given the weight list title.
                PIQTTLE = "WEIGHT LIST"
            ElseIf ExpTableStru.PRTFORM = "PKPRNT" Or _
                ExpTableStru.PRTFORM = "MEXICOPK" Then
                PIQTTLE = "PACKING LIST"
            ElseIf ExpTableStru.PRTFORM = "PIPRT" Or _
                ExpTableStru.PRTFORM = "NCMPI" Or _
                ExpTableStru.PRTFORM = "MEXICOPI" Then
                PIQTTLE = "PROFORMA INVOICE"
            ElseIf ExpTableStru.PRTFORM = "PRCPRT" Then
                ' PRCPRT is the only form code given the price list title.
                PIQTTLE = "PRICE LIST"
            End If
            ' The title is printed at 15 point and centred using the width that XFont gives for
            ' it.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                ' XFont still holds the font the contact line last used, somewhere from 12 down to
                ' 9 point. With XFont at 12 point, a title measuring 50 becomes 750 wide and
                ' starts at 300 + 5011.5 = 5311.5.
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then
                    Printer.Print(PIQTTLE)
                End If
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                ' The step below the title uses a fixed sample string. The gap is therefore the
                ' same whichever title was chosen.
                CY = 10 + CY + g.MeasureString("INVOICEPKGT", XFont).Height * 15

                ' Print has moved CurrentX past the title, so the title's start is worked out
                ' again to anchor the rule.
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                ' CurrentY is now the row under the title, which is where the rule is drawn.
                Printer.CurrentY = CY

                ' This draws a thick rule under the title. It starts 200 left of the title text
                ' (80 here plus 120 in the Line call). It ends 160 past the measured end of the
                ' text (240 less 80).
                Printer.DrawWidth = 8

                CX = Printer.CurrentX - 80
                ' Continuing the example above, CX = 5311.5 - 80 = 5231.5 and TX = 5231.5 + 750 +
                ' 240 = 6221.5. The rule therefore runs from 5111.5 to 6221.5, under a title that
                ' ends at 6061.5.
                TX = CX + g.MeasureString(PIQTTLE, XFont).Width * 15 + 240
                If TOPRINT = "Y" Then
                    Printer.Line((CX - 120), CY, TX, CY, , , )
                End If


                ' This leaves room for the rule of width 8 before the next row.
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If

            ' Unlike layouts "1" and "2", XFont is not set here. The widths and heights measured
            ' in the rows below therefore come from the font XFont last held.
            Printer.FontBold = False
            Printer.FontSize = 10
            ' The number row starts at 400, 100 further in than the letterhead margin.
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then

                ' For case type "RT" the number shown is ExpTableStru.MACODR, otherwise PPINO. In
                ' both cases ExpTableStru.PKTRN follows in brackets.
                If ProSinMdl01.CaseType = "RT" Then '2010/6/18搬移位置

                    ' For case type "RT", these three codes and any code not named in either test
                    ' get the INVOICE NO. label. Only PKPRNT and MEXICOPK get PACKING NO.
                    If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                        Printer.Print("INVOICE NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")

                        ' CX and TX mark where the number starts and ends, so only the number is
                        ' underlined, not its label. They are set only when TOPRINT is "Y", which
                        ' is also the only case where the underline is drawn.
                        CX = 100 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45 '2010/6/18

                        ' For example, a label measuring 80 scales to 1200, so CX = 100 + 1200 -
                        ' 45 = 1255. A number text measuring 100 adds 1500, which gives TX = 2755.
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15
                    ElseIf ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        Printer.Print("PACKING NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 100 + g.MeasureString("PACKING NO. : ", XFont).Width * 15 - 45 '2010/6/18

                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15
                    Else
                        Printer.Print("INVOICE NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 100 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15
                    End If

                Else

                    ' Outside case type "RT", only INPRNT and NCMINV get the INVOICE NO. label
                    ' with PPINO. Every other code, RTMEXICO and the proforma forms included, gets
                    ' PACKING NO.
                    If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Then
                        Printer.Print("INVOICE NO. : " & PPINO & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 100 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45 '2010/6/18

                        TX = CX + g.MeasureString(PPINO & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 '2010/6/18
                    Else
                        Printer.Print("PACKING NO. : " & PPINO & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 100 + g.MeasureString("PACKING NO. : ", XFont).Width * 15 - 45 '2010/6/18

                        TX = CX + g.MeasureString(PPINO & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15
                    End If

                End If
            End If

            ' Underlines use a thin pen of width 2, in place of the width 8 used for the title
            ' rule.
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                ' Underlines sit 230 below the row's CY, under the 10-point text.
                Printer.Line((CX), CY + 230, TX, CY + 230, , , )
            End If
            ' The date is right-aligned. It starts at 11173 - width - 545, so its measured end is
            ' always at 10628. A date string 1500 wide starts at 9128.
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("DATE: " & Text822.Text)
            End If

            ' Print moves CurrentX past the text, so the start of the date is worked out again to
            ' place its underline.
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545

            ' The date underline starts after the "DATE: " label and runs 200 past the measured
            ' date value.
            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15

            ' For example, a date value measuring 100 becomes 1500 wide, so TX = CX + 1500 + 200.
            TX = g.MeasureString(Text822.Text, XFont).Width * 15 + CX + 200
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230, , , )
            End If

            ' The number and date row takes 325 in all, including the underline below it.
            PAGEREST = PAGEREST - 325
            CY = 325 + CY
            ' The font is reset to 10 point, not bold, before the buyer block.
            Printer.FontBold = False
            Printer.FontSize = 10
            ' Invoice, packing and weight lists print the buyer after MESSRS using Text827 to
            ' Text829, then the shipping lines. Proforma and price lists, in the branch below, use
            ' Text829 to Text831 and delivery terms instead.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "WTPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "NTURMK" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print("MESSRS, " & Text827.Text)
                End If

                ' The reference number is printed at the right edge of the MESSRS row only for
                ' case type "RT".
                If ProSinMdl01.CaseType = "RT" Then '2010/6/18搬移位置
                    ' The reference row is right-aligned to the same edge as the date, 11173 less
                    ' 545.
                    Printer.CurrentX = 11173 - g.MeasureString("REF NO. : " & Text55.Text, XFont).Width * 15 - 545
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("REF NO.:" & Trim(Text55.Text))
                    End If

                    ' The reference underline starts where the value alone would be right-aligned
                    ' and runs 200 past its measured width.
                    CX = 11173 - g.MeasureString(Text55.Text, XFont).Width * 15 - 545
                    ' For example, a reference measuring 60 becomes 900 wide. CX = 11173 - 900 -
                    ' 545 = 9728, and TX = 9728 + 900 + 200 = 10828.
                    TX = g.MeasureString(Text55.Text, XFont).Width * 15 + CX + 200

                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then
                        Printer.Line((CX), CY + 230, TX, CY + 230, , , )
                    End If
                End If

                ' The row height is taken from the sample "MESSRS" in XFont. Buyer rows step by
                ' exactly one line height, without the extra 10 that the shipping rows add.
                PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15
                CY = CY + g.MeasureString("MESSRS", XFont).Height * 15
                ' The following buyer lines start after the measured width of "MESSRS, " plus 45.
                ' This lines them up under the name rather than under the label.
                Printer.CurrentX = 400 + g.MeasureString("MESSRS, ", XFont).Width * 15 + 45

                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(Text828.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15

                CY = CY + g.MeasureString("MESSRS", XFont).Height * 15

                Printer.CurrentX = 400 + g.MeasureString("MESSRS, ", XFont).Width * 15 + 45

                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(Text829.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15

                ' Text828 and Text829 are always printed, even when blank, and each still takes
                ' its line.
                CY = g.MeasureString("MESSRS", XFont).Height * 15 + CY

                ' Text8101 is an optional extra buyer line; when it is blank, no space is taken
                ' for it.
                If Trim(Text8101.Text) <> "" Then
                    Printer.CurrentX = 400 + g.MeasureString("MESSRS, ", XFont).Width * 15 + 45
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text8101.Text)
                    End If
                    PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15
                    CY = g.MeasureString("MESSRS", XFont).Height * 15 + CY
                End If
                ' A gap of 150 separates the buyer block from the shipping or delivery lines.
                PAGEREST = PAGEREST - 150
                CY = 150 + CY
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' The same text box, Text824, appears in the proforma branch under the TERMS
                    ' OF PAYMENT label.
                    Printer.Print("SHIPPED PER  S/S    : " & Text824.Text)
                End If
                ' Each shipping row takes one line height plus 10 off PAGEREST, matching the CY
                ' step below it.
                PAGEREST = PAGEREST - g.MeasureString("SHIPPED", XFont).Height * 15 - 10
                ' Any one-line sample string gives the same line height in one font. The differing
                ' sample words in these steps therefore all step by one line plus 10.
                CY = g.MeasureString("TERM", XFont).Height * 15 + CY + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' Text823 is also used in the proforma branch, where it fills TIME OF
                    ' DELIVERY.
                    Printer.Print("SAILING ON/ABT    : " & Text823.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("SAILT", XFont).Height * 15 - 10
                CY = g.MeasureString("SAILT", XFont).Height * 15 + CY + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' Text825 is printed in the proforma branch under the PACKING label.
                    Printer.Print("SHIP          FROM      : " & Text825.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("SHIP", XFont).Height * 15 - 10
                CY = g.MeasureString("SHIP", XFont).Height * 15 + CY + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' Text826 becomes the REMARKS text in the proforma branch.
                    Printer.Print("SHIP                TO      : " & Text826.Text)
                End If
                ' CY moves below SHIP TO only if one of Text830 to Text832 will be printed. Each
                ' of those lines then moves CY only when a later one follows it. CY is therefore
                ' left at the top of the last line printed, not below it.
                If Trim(Text830.Text) <> "" Or Trim(Text831.Text) <> "" Or Trim(Text832.Text) <> "" Then
                    PAGEREST = PAGEREST - g.MeasureString("SHIPT", XFont).Height * 15 - 10
                    CY = g.MeasureString("SHIPT", XFont).Height * 15 + CY + 10
                End If
                If Trim(Text830.Text) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text830.Text)
                    End If
                    ' For example, with Text830 and Text832 filled and Text831 blank: CY moves
                    ' once below SHIP TO, and Text830 prints. CY moves again because Text832
                    ' follows, Text831 is skipped, and Text832 prints on the next line, where CY
                    ' stays.
                    If Trim(Text831.Text) <> "" Or Trim(Text832.Text) <> "" Then
                        PAGEREST = PAGEREST - g.MeasureString(Text830.Text, XFont).Height * 15 - 10
                        CY = g.MeasureString(Text830.Text, XFont).Height * 15 + CY + 10
                    End If
                End If
                If Trim(Text831.Text) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text831.Text)
                    End If
                    If Trim(Text832.Text) <> "" Then
                        PAGEREST = PAGEREST - g.MeasureString(Text831.Text, XFont).Height * 15 - 10
                        CY = g.MeasureString(Text831.Text, XFont).Height * 15 + CY + 10
                    End If
                End If
                If Trim(Text832.Text) <> "" Then
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text832.Text)
                    End If
                End If
            ElseIf ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PRCPRT" Or _
                    ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' Here MESSRS names Text829, which the other branch prints as its last fixed
                    ' buyer line.
                    Printer.Print("MESSRS, " & Text829.Text)
                End If

                ' As in the other branch, REF NO. appears only for case type "RT", with its value
                ' underlined.
                If ProSinMdl01.CaseType = "RT" Then '2010/6/18搬移位置

                    Printer.CurrentX = 11173 - g.MeasureString("REF NO. : " & Text55.Text, XFont).Width * 15 - 545
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("REF NO.: " & Trim(Text55.Text))
                    End If
                    ' The underline follows the same right-edge rule as the reference in the other
                    ' branch: it starts where the value alone would end at 10628 and runs 200 past
                    ' it.
                    CX = 11173 - g.MeasureString(Text55.Text, XFont).Width * 15 - 545
                    TX = g.MeasureString(Text55.Text, XFont).Width * 15 + CX + 200
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then
                        Printer.Line((CX), CY + 230, TX, CY + 230, , , )
                    End If
                End If

                PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15
                CY = CY + g.MeasureString("MESSRS", XFont).Height * 15
                Printer.CurrentX = 400 + g.MeasureString("MESSRS, ", XFont).Width * 15 + 45
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' Text830 and Text831 are printed without a blank test, and each takes a full
                    ' line.
                    Printer.Print(Text830.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15
                CY = CY + g.MeasureString("MESSRS", XFont).Height * 15
                Printer.CurrentX = 400 + g.MeasureString("MESSRS, ", XFont).Width * 15 + 45
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(Text831.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15
                CY = CY + g.MeasureString("MESSRS", XFont).Height * 15
                If Trim(Text8101.Text) <> "" Then
                    Printer.CurrentX = 400 + g.MeasureString("MESSRS, ", XFont).Width * 15 + 45
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(Text8101.Text)
                    End If
                    PAGEREST = PAGEREST - g.MeasureString("MESSRS", XFont).Height * 15
                    CY = CY + g.MeasureString("MESSRS", XFont).Height * 15
                End If
                PAGEREST = PAGEREST - 150
                CY = 150 + CY
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' Text873 is read only in this branch.
                    Printer.Print("TERM OF DELIVERY: " & Text873.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("TERM", XFont).Height * 15 - 10
                CY = g.MeasureString("TERM", XFont).Height * 15 + CY + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print("TIME OF DELIVERY: " & Text823.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("TIME", XFont).Height * 15 - 10
                CY = g.MeasureString("TIME", XFont).Height * 15 + CY + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print("TERMS OF PAYMENT: " & Text824.Text)
                End If
                PAGEREST = PAGEREST - g.MeasureString("TERM", XFont).Height * 15 - 10
                CY = g.MeasureString("TERM", XFont).Height * 15 + CY + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    ' If Text826 is blank, CY is left at the top of this PACKING line, not below
                    ' it.
                    Printer.Print("PACKING: " & Text825.Text)
                End If
                ' The REMARKS line appears only when Text826 is filled. Text827 is printed under
                ' it only in that case, never on its own.
                If Trim(Text826.Text) <> "" Then
                    PAGEREST = PAGEREST - g.MeasureString("PACKING", XFont).Height * 15 - 10
                    CY = g.MeasureString("PACKING", XFont).Height * 15 + CY + 10
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print("REMARKS: " & Text826.Text)
                    End If
                    PAGEREST = PAGEREST - g.MeasureString("REMARK", XFont).Height * 15 - 10
                    ' Once REMARKS prints, CY moves below it even when Text827 is blank. In that
                    ' case CY ends below the last line printed, unlike in the shipping branch.
                    CY = g.MeasureString("REMARK", XFont).Height * 15 + CY + 10

                    If Trim(Text827.Text) <> "" Then
                        ' Text827 is indented by the width of "REMARKS: " less 45 so it sits under
                        ' the remark text.
                        Printer.CurrentX = 400 + g.MeasureString("REMARKS: ", XFont).Width * 15 - 45
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(Text827.Text)
                        End If
                        PAGEREST = PAGEREST - g.MeasureString("REMARK", XFont).Height * 15 - 10
                        CY = g.MeasureString("REMARK", XFont).Height * 15 + CY + 10
                    End If
                End If
            End If
        End If
        ' Layout "1" prints only the company name, using the same 20 to 12 point fallback as
        ' layout "0". It does not set PIQTTLE or NoTitleHigh, so both keep whatever values they
        ' already hold.
        If MTIT = "1" Then
            ' Layout "1" starts from CY's opening value, because only one of the three MTIT blocks
            ' runs in a call.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False
            Printer.FontBold = False
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then
                    Printer.Print(OURCO)
                End If
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then
                        Printer.Print(OURCO)
                    End If
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then
                            Printer.Print(OURCO)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        ' If the name fails even at 12 point, CY stays where it began, before the
                        ' NoTitleHigh gap below is added.
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then
                                Printer.Print(OURCO)
                            End If
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' When Text50 is blank, the height of the skipped address and contact lines is left
            ' empty. This puts the title where it would sit in layout "0".
            If Trim(Text50.Text) = "" Then
                ' For example, with NoTitleHigh at 1500, CY moves down 1510 and PAGEREST falls by
                ' the same amount.
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = 10 + CY + NoTitleHigh
            End If

            ' This is the same gap of 100 that layout "0" leaves before the title.
            CY = CY + 100
            PAGEREST = PAGEREST - 100

            ' Here the title is measured at 15 point, the size it prints at. A title measuring 100
            ' becomes 1500 wide and starts at 300 + 4636.5 = 4936.5.
            XFont = New Font("TIMES NEW ROMAN", 15)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then
                    Printer.Print(PIQTTLE)
                End If
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                ' The step below the title is measured from the sample "INVOICE", not from PIQTTLE
                ' itself.
                CY = 10 + CY + g.MeasureString("INVOICE", XFont).Height * 15

                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY

                Printer.DrawWidth = 8

                CX = Printer.CurrentX - 80
                ' The rule under the title here starts 80 before the text and ends 20 past it (100
                ' less 80).
                TX = CX + g.MeasureString(PIQTTLE, XFont).Width * 15 + 100
                If TOPRINT = "Y" Then
                    ' Unlike layout "0", the rule starts at CX itself, with no extra 120 to the
                    ' left. A title at 4936.5 and 1500 wide gives a rule from 4856.5 to 6456.5.
                    Printer.Line(CX, CY, TX, CY, , , )
                End If


                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If

            Printer.FontBold = False
            Printer.FontSize = 10
            ' XFont is set to 10 point, the printed size, so the underline positions below are
            ' measured at the size the text prints.
            XFont = New Font("TIMES NEW ROMAN", 10)
            Printer.CurrentX = 400
            Printer.CurrentY = CY


            If TOPRINT = "Y" Then

                If ProSinMdl01.CaseType = "RT" Then

                    If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                        Printer.Print("INVOICE NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")

                        ' The underline starts at 567 plus the label width less 45 and runs 90
                        ' past the measured number.
                        CX = 567 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45
                        ' For example, a label measuring 80 scales to 1200, so CX = 567 + 1200 -
                        ' 45 = 1722. A number measuring 100 then gives TX = 1722 + 1500 + 90 =
                        ' 3312.
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90

                    ElseIf ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then
                        Printer.Print("PACKING NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 567 + g.MeasureString("PACKING NO. : ", XFont).Width * 15 - 45
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90

                    Else
                        Printer.Print("INVOICE NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 567 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90
                    End If

                Else

                    ' Outside case type "RT", these layouts always use the PACKING NO. label with
                    ' PPINO, whatever PRTFORM is.
                    Printer.Print("PACKING NO. : " & PPINO & " [" & ExpTableStru.PKTRN & "] ")
                    CX = 567 + g.MeasureString("PACKING NO. : ", XFont).Width * 15 - 45
                    TX = CX + g.MeasureString(PPINO & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90
                End If

            End If


            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line((CX), CY + 230, TX, CY + 230, , , )
            End If
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("DATE: " & Text822.Text)
            End If

            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545

            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15

            ' The date underline here runs 90 past the value, not 200 as in layout "0".
            TX = g.MeasureString(Text822.Text, XFont).Width * 15 + CX + 90
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line((CX), CY + 230, TX, CY + 230, , , )
            End If


            ' Only 10 is added after the number row here, against 325 in layout "0".
            PAGEREST = PAGEREST - 10
            CY = 10 + CY
        End If

        ' Layout "2" repeats layout "1" and then draws the double rule that opens the item table.
        If MTIT = "2" Then
            ' Like layout "1", this starts from CY's opening value, because MTIT can match only
            ' one of the three blocks.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False
            Printer.FontBold = False
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then
                    Printer.Print(OURCO)
                End If
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then
                        Printer.Print(OURCO)
                    End If
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then
                            Printer.Print(OURCO)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then
                                Printer.Print(OURCO)
                            End If
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' This layout adds nothing to NoTitleHigh itself. The gap uses the value the field
            ' held on entry.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = 10 + CY + NoTitleHigh
            End If
            CY = CY + 100
            PAGEREST = PAGEREST - 100

            XFont = New Font("TIMES NEW ROMAN", 15)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then
                    Printer.Print(PIQTTLE)
                End If
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                CY = 10 + CY + g.MeasureString("INVOICE", XFont).Height * 15

                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY

                Printer.DrawWidth = 8

                CX = Printer.CurrentX - 80
                ' The rule here follows the same 80 before, 20 past rule as in layout "1".
                TX = CX + g.MeasureString(PIQTTLE, XFont).Width * 15 + 100
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY, TX, CY, , , )
                End If


                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If

            Printer.FontBold = False
            Printer.FontSize = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Printer.CurrentX = 400
            Printer.CurrentY = CY


            If TOPRINT = "Y" Then

                If ProSinMdl01.CaseType = "RT" Then

                    If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "RTMEXICO" Then
                        Printer.Print("INVOICE NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")

                        ' The underline uses the same arithmetic as layout "1": 567 plus the label
                        ' width less 45, running 90 past the number.
                        CX = 567 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45 '2011/06/28
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90

                    ElseIf ExpTableStru.PRTFORM = "PKPRNT" Or ExpTableStru.PRTFORM = "MEXICOPK" Then

                        Printer.Print("PACKING NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 567 + g.MeasureString("PACKING NO. : ", XFont).Width * 15 - 45 '2011/07/31
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90

                    Else

                        Printer.Print("INVOICE NO. : " & ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ")
                        CX = 567 + g.MeasureString("INVOICE NO. : ", XFont).Width * 15 - 45 '2011/06/28
                        TX = CX + g.MeasureString(ExpTableStru.MACODR & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90
                    End If

                Else

                    ' Outside case type "RT", PACKING NO. is used for every form code, as in
                    ' layout "1".
                    Printer.Print("PACKING NO. : " & PPINO & " [" & ExpTableStru.PKTRN & "] ")
                    CX = 567 + g.MeasureString("PACKING NO. : ", XFont).Width * 15 - 45 '2011/07/31
                    TX = CX + g.MeasureString(PPINO & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + 90
                End If

            End If

            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line((CX), CY + 230, TX, CY + 230, , , )
            End If
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("DATE: " & Text822.Text)
            End If

            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545

            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15

            TX = g.MeasureString(Text822.Text, XFont).Width * 15 + CX + 90
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then
                Printer.Line((CX), CY + 230, TX, CY + 230, , , )
            End If

            PAGEREST = PAGEREST - 10
            CY = 10 + CY
            ' Unlike the other steps, this height is not multiplied by 15. With a measured height
            ' of 15, this step and the 10 before it move CY by 35 in all.
            PAGEREST = PAGEREST - g.MeasureString("OURFDATE", XFont).Height - 10
            CY = g.MeasureString("OURFDATE", XFont).Height + CY + 10

            ' Two rules 10 apart are drawn 300 below CY. They span from FldPnt1 to FldPnt8 on
            ' invoice, proforma and price forms, and to FldPnt11 on every other form. FldPnt1,
            ' FldPnt8 and FldPnt11 must already be set when this runs.
            Printer.DrawWidth = 3
            ' MEXICOPK is not in this list, so its rules reach FldPnt11.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "NCMINV" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "PRCPRT" Or ExpTableStru.PRTFORM = "RTMEXICO" Or ExpTableStru.PRTFORM = "NCMPI" Or ExpTableStru.PRTFORM = "MEXICOPI" Then
                If TOPRINT = "Y" Then
                    ' The second rule sits 10 below the first, and both are drawn with pen width
                    ' 3.
                    Printer.Line((FldPnt1), CY + 300, FldPnt8, CY + 300, , , )
                    Printer.Line((FldPnt1), CY + 310, FldPnt8, CY + 310, , , )
                End If
            Else
                If TOPRINT = "Y" Then
                    Printer.Line((FldPnt1), CY + 300, FldPnt11, CY + 300, , , )
                    Printer.Line((FldPnt1), CY + 310, FldPnt11, CY + 310, , , )
                End If
            End If
            ' 600 is reserved below CY, covering the two rules, before the item lines start.
            PAGEREST = PAGEREST - 600
            CY = 600 + CY

            ' This leaves the printer at 9 point, not bold, for the item lines that follow.
            Printer.FontSize = 9
            Printer.FontBold = False
        End If

    End Sub


End Class
