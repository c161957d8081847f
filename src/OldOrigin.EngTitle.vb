' Prints the heading of an export document through a shared Printer object, measuring each string
' with g and a font from SizedXFont to choose a size and a position. A vertical cursor CY moves
' down the page, and PAGEREST is reduced alongside it, so code that prints after EngTitle gets
' both the next free position and the space left. MTIT selects the layout: "0" prints the company
' name, both address lines, a contact row, a document title and a bordered two-column table of
' form fields; "1" prints only the company name and title; "2" adds underlines, a reference and
' date row and a double rule. NoTitleHigh and PIQTTLE are set only by the "0" layout and read by
' the other two, so layouts "1" and "2" use whatever an earlier "0" call left in them.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads and writes only fields and form controls.
    ''' The three MTIT blocks are separate If statements, so an MTIT value other than "0", "1" or
    ''' "2" prints nothing and only sets CY.
    ''' </summary>
    Sub EngTitle()
        ' CY is reset on every call rather than carried on from earlier output. A blank company
        ' name starts the heading at 600 instead of 400.
        If (Trim(OURCO) = "") Then
            CY = 600
        Else
            CY = 400
        End If
        If MTIT = "0" Then
            ' Sets the face and style for every later Print in this method; after this only
            ' FontSize changes.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False
            ' The company name tries 20, 18, 14 and 12 points in turn and uses the first size at
            ' which it fits. If it fits at none, nothing is printed and CY and PAGEREST stay
            ' unchanged, but XFont is left at 12 points.
            XFont = SizedXFont(20)
            ' Measured widths and heights are multiplied by 15 to bring them into the units of
            ' CurrentX, CurrentY and the page. The text is placed within a band 10773 wide that
            ' starts at 300, so its right edge is 11073.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                ' Centring example: a measured width of 200 becomes 3000, so CurrentX = 300 +
                ' (10773 - 3000) / 2 = 4186.5, and the text spans 4186.5 to 7186.5, leaving 3886.5
                ' on each side of the band.
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                ' Only the Print call depends on TOPRINT being "Y". Positions, PAGEREST, CY and
                ' NoTitleHigh change either way, so a call with TOPRINT set to anything else
                ' measures the heading without printing it.
                If TOPRINT = "Y" Then Printer.Print(OURCO)
                ' A printed line uses its height plus 10 units of spacing. PAGEREST and CY change
                ' by the same amount so they stay in step.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
            Else
                ' The 18-point fallback replaces XFont; SizedXFont disposes the 20-point font
                ' before creating the new one.
                XFont = SizedXFont(18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                Else
                    ' Below 18 points the name drops straight to 14 and then 12. There is no size
                    ' between these steps.
                    XFont = SizedXFont(14)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                    Else
                        XFont = SizedXFont(12)
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' NoTitleHigh gets the name's height at whatever size XFont was left at, even when no
            ' size fitted, and without the 10-unit gaps. This method only ever adds to
            ' NoTitleHigh, so repeated "0" calls keep increasing it.
            NoTitleHigh = NoTitleHigh + (g.MeasureString(OURCO, XFont).Height * 15)
            ' Address lines start at 12 points and step down one point at a time to 9. Below that,
            ' the line is skipped and CY does not move.
            XFont = SizedXFont(12)
            ' Same fit test and centring as for the company name, applied to the first address
            ' line.
            If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
            Else
                XFont = SizedXFont(11)
                If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
                Else
                    XFont = SizedXFont(10)
                    If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
                    Else
                        XFont = SizedXFont(9)
                        If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)

                        End If
                    End If
                End If
            End If
            ' Adds the first address line's height at its final tried size to NoTitleHigh.
            NoTitleHigh = NoTitleHigh + (g.MeasureString(OURADD1, XFont).Height * 15)
            XFont = SizedXFont(12)
            ' The second address line uses the same 12-to-9-point fallback. It is positioned
            ' independently, so the two address lines can end up at different sizes.
            If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD2, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURADD2)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD2, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURADD2, XFont).Height * 15)
            Else
                XFont = SizedXFont(11)
                If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD2, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURADD2)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD2, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURADD2, XFont).Height * 15)
                Else
                    XFont = SizedXFont(10)
                    If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD2, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURADD2)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD2, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURADD2, XFont).Height * 15)
                    Else
                        XFont = SizedXFont(9)
                        If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURADD2, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURADD2)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD2, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURADD2, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' NoTitleHigh now holds the company name height plus the heights of both address
            ' lines.
            NoTitleHigh = NoTitleHigh + (g.MeasureString(OURADD2, XFont).Height * 15)
            XFont = SizedXFont(12)
            ' Telephone, fax and email share one row. The fit test measures the three strings
            ' joined with nothing between them, so the visible gaps come only from the spacing
            ' computed below.
            If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                ' The telephone text is left-aligned at the band's start instead of being centred.
                Printer.CurrentX = 300
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURTEL)
                ' The leftover width is split into three equal gaps: one after the telephone, one
                ' after the fax and one after the email. Example: joined width 7000 leaves 3773,
                ' so each gap is about 1257.7; a 2000-wide telephone puts the fax at 300 + 2000 +
                ' 1257.7 = 3557.7.
                Printer.CurrentX = 300 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURFAX)
                ' Email starts after the measured telephone-plus-fax width and two gaps.
                ' Continuing the example with a 2000-wide fax: 300 + 4000 + 2515.3 = 6815.3. A
                ' 3000-wide email then ends at 9815.3, one gap short of 11073.
                Printer.CurrentX = 300 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3) * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                ' The row height comes from the telephone string alone, since all three strings
                ' share the row and the same font.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
            Else
                XFont = SizedXFont(11)
                If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURTEL)
                    Printer.CurrentX = 300 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURFAX)
                    Printer.CurrentX = 300 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3) * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
                Else
                    XFont = SizedXFont(10)
                    If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURTEL)
                        Printer.CurrentX = 300 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURFAX)
                        Printer.CurrentX = 300 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3) * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
                    Else
                        XFont = SizedXFont(9)
                        If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURTEL)
                            Printer.CurrentX = 300 + (g.MeasureString(OURTEL, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3)
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURFAX)
                            Printer.CurrentX = 300 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + ((10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3) * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' NoTitleHigh now sums four line heights: name, two address lines and the contact row.
            ' Layouts "1" and "2" use this to leave the same vertical space when they omit these
            ' lines.
            NoTitleHigh = NoTitleHigh + (g.MeasureString(OURTEL, XFont).Height * 15)

            ' Leaves an extra 100-unit gap above the document title.
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            ' PRTFORM picks the title text. A value matching none of the five codes leaves PIQTTLE
            ' as it was before this call.
            If ExpTableStru.PRTFORM = "JALRINEX" Then
                PIQTTLE = "INVOICE"
            Else
                If ExpTableStru.PRTFORM = "WTPRNT" Then
                    PIQTTLE = "WEIGHT LIST"
                Else
                    If ExpTableStru.PRTFORM = "PKPRNT" Then
                        PIQTTLE = "PACKING LIST"
                    Else
                        If ExpTableStru.PRTFORM = "PIPRT" Then
                            PIQTTLE = "PROFORMA INVOICE"
                        Else
                            If ExpTableStru.PRTFORM = "QTPRT" Then
                                PIQTTLE = "PRICE LIST"
                            End If
                        End If
                    End If
                End If
            End If
            ' The title is tried only at 15 points, with no smaller fallback. If it is too wide,
            ' nothing is printed and CY does not move past it.
            XFont = SizedXFont(15)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                ' CY advances by the height of a fixed sample string, not of PIQTTLE, while
                ' PAGEREST subtracts PIQTTLE's own height.
                CY = 10 + CY + (g.MeasureString("INVOICEPKGT", XFont).Height * 15)
                ' Moves CurrentX back to the title's left edge; nothing in this layout prints from
                ' that position.
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
            End If

            ' Every table row below is LINH tall, and each completed row moves CY down and reduces
            ' PAGEREST by LINH.
            LINH = 300

            ' The table has a left column from FldPnt1 to FldPnt3 and a right column from FldPnt3
            ' to FldPnt6. Each row redraws the outer edges with pen width 4 and the divider with
            ' pen width 2 over the row's height.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            ' The full-width top edge is drawn only here. Later horizontal rules cross just one
            ' column, marking where a new cell starts in that column.
            Printer.Line(FldPnt1, CY, FldPnt6, CY, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)

            ' Cell text is inset 80 from the column's left edge and 30 below the row's top. Unlike
            ' the heading lines, table text and rules print whether or not TOPRINT is "Y".
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("BUYER'S NAME & ADDRESS  : ")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("INVOICE DATE : " & Text822.Text)
            ' Completes the first row; the next row starts directly below it.
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' The rule crosses only the right column, so the buyer cell on the left keeps running
            ' down through the following rows while the right column starts the invoice number
            ' field.
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, -1, False, False)
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            XFont = SizedXFont(11)
            Printer.FontSize = 11
            ' Text827 is measured at 11 points, the size XFont was just set to. If it is narrower
            ' than the left column it prints whole; otherwise the first 50 characters print here
            ' and characters 51 to 60 print on the next row. For example, a 70-character value
            ' prints characters 1–50, then 51–60, and characters 61–70 do not appear.
            If g.MeasureString(Trim(Text827.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Text827.Text)
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("INVOICE NUMBER : " & ExpTableStru.PINO & " [" & ExpTableStru.PKTRN & "]")
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                ' Mid counts from 1, so this takes characters 1 to 50.
                Printer.Print(Mid(Text827.Text, 1, 50))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("INVOICE NUMBER : " & ExpTableStru.PINO & " [" & ExpTableStru.PKTRN & "]")
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, -1, False, False)
            ' Repeats the same width test so this row agrees with the choice above: blank on the
            ' left when the whole value fitted, or its continuation when it did not. XFont is
            ' still the 11-point font.
            If g.MeasureString(Trim(Text827.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print("")
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("L/C NO. : " & Text823.Text)
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                ' Prints at most 10 characters, starting at character 51. A value of 50 characters
                ' or fewer gives an empty string here.
                Printer.Print(Mid(Text827.Text, 51, 10))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("L/C NO. : " & Text823.Text)
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, -1, False, False)
            ' Text828 is split over this row and the next using the same 50-plus-10 rule. The
            ' right column starts the contract number cell.
            If g.MeasureString(Trim(Text828.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Text828.Text)
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("CONTRACT NO. : ")
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Mid(Text828.Text, 1, 50))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("CONTRACT NO : ")
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, -1, False, False)
            ' Second row of the Text828 split. The right column starts a new cell with the marks
            ' label.
            If g.MeasureString(Trim(Text828.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print("")
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("MARKS & NOS  : ")
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Mid(Text828.Text, 51, 10))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("MARKS & NOS  : ")
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Text829 is split the same way over this row and the next. No rule is drawn above
            ' this row, so Text80 continues the marks cell in the right column.
            If g.MeasureString(Trim(Text829.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Text829.Text)
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print(Text80.Text)
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Mid(Text829.Text, 1, 50))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print(Text80.Text)
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Second row of the Text829 split; Text81 continues the marks cell on the right.
            If g.MeasureString(Trim(Text829.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print("")
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print(Text81.Text)
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                Printer.Print(Mid(Text829.Text, 51, 10))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print(Text81.Text)
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' The left column stays empty while Text82 adds a third line to the marks cell.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text82.Text)

            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' This rule crosses only the left column and closes the buyer cell. The right column's
            ' marks cell continues without a break.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.Line(FldPnt1, CY, FldPnt3, CY, -1, False, False)


            ' Starts the port cell on the left. Over the next six rows the left column alternates
            ' blank lines with the FROM and TO places, while Text83 to Text88 fill the right
            ' column as one cell.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("PORT OF DEPARTURE & DESTINATION :")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text83.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text84.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Text825 follows a fixed FROM prefix; the matching TO line appears two rows further
            ' down.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("FROM " & Text825.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text85.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text86.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("TO " & Text826.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text87.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text88.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Closes the port cell across the left column only; the right column runs on into the
            ' terms rows.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt1, CY, FldPnt3, CY, -1, False, False)

            ' Terms cell on the left; Text89 and the following Text810 continue the right column.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("TERMS OF DELIVERY & PAYMENT :")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text89.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text810.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' A rule across the right column starts the total packages cell. The left column
            ' continues with Text830 below the terms label.
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, -1, False, False)

            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print(Text830.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("TOTAL PACKAGES :")
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' A row that is blank in both columns, still drawn with its borders and counted in CY
            ' and PAGEREST.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("")
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Text824 appears in the right column two rows under the TOTAL PACKAGES label, with
            ' the blank row between them.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print(Text831.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text824.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' The last row draws its borders but does not move CY or reduce PAGEREST. When
            ' EngTitle returns, CY is still at this row's top, and no bottom edge has been drawn
            ' under the table.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print(Text832.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("")
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, -1, False, False)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, -1, False, False)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, -1, False, False)

        End If

        ' Layout "1" prints the company name with the same 20/18/14/12-point fallback, but no
        ' address, contact row or table.
        If MTIT = "1" Then
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = SizedXFont(20)
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
            Else
                XFont = SizedXFont(18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                Else
                    XFont = SizedXFont(14)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                    Else
                        XFont = SizedXFont(12)
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' When Text50 is blank, CY moves down by NoTitleHigh plus 10, so the title lands lower
            ' by the space the address and contact lines took in layout "0". If NoTitleHigh is
            ' zero, only the 10-unit gap is added.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = CY + 10 + NoTitleHigh
            End If

            CY = CY + 100
            PAGEREST = PAGEREST - 100

            ' PIQTTLE is not chosen from PRTFORM in this layout; the text left by the last "0"
            ' call is used as it stands.
            XFont = SizedXFont(15)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                ' CY advances by the 15-point height of a fixed sample string, not of PIQTTLE
                ' itself.
                CY = 10 + CY + (g.MeasureString("INVOICE", XFont).Height * 15)
                ' Moves CurrentX back to the title's left edge; this layout prints nothing from it
                ' afterwards.
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
            End If
        End If
        ' Layout "2" matches "1" for the company name, reserved space and title, then adds a title
        ' underline, a reference and date row and a double rule.
        If MTIT = "2" Then
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = SizedXFont(20)
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
            Else
                XFont = SizedXFont(18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                Else
                    XFont = SizedXFont(14)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                    Else
                        XFont = SizedXFont(12)
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' Same reserved gap as in layout "1", taken from NoTitleHigh when Text50 is blank.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = CY + 10 + NoTitleHigh
            End If

            CY = CY + 100
            PAGEREST = PAGEREST - 100

            XFont = SizedXFont(15)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString("INVOICE", XFont).Height * 15)
                Printer.CurrentX = 300 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                ' The title underline uses the heaviest pen in this method.
                Printer.DrawWidth = 8
                ' The underline extends 80 units left of the title and 20 units past its end.
                ' Example: a title starting at 4186.5 that is 3000 wide gives CX = 4106.5 and TX =
                ' 7206.5, while the text ends at 7186.5.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 100
                If TOPRINT = "Y" Then Printer.Line(CX, CY, TX, CY, -1, False, False)
                ' Moves CY and PAGEREST past the underline by the same pen-width amount of 8.
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If

            ' The reference and date row uses 10-point regular text, and XFont is changed to match
            ' so the measurements below agree with the printed size.
            XFont = SizedXFont(10)
            Printer.FontBold = False
            Printer.FontSize = 10
            ' The reference starts at 400 and shows PPINO followed by PKTRN in brackets.
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then Printer.Print("OUR REF: " & PPINO & " [" & ExpTableStru.PKTRN & "] ")
            ' The underline covers only the reference value, not the label, and is drawn 230 below
            ' the row's top. Example: a label width of 1200 and a value width of 1800 give CX =
            ' 567 + 1200 - 45 = 1722 and TX = 1722 + 1800 + 90 = 3612.
            CX = 567 + (g.MeasureString("OUR REF: ", XFont).Width * 15) - 45
            TX = (g.MeasureString(PPINO & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15) + CX + 90
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            ' The date is right-aligned so that it ends at 11173 - 545 = 10628. Example: a
            ' measured width of 2400 puts it at 8228.
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15) - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then Printer.Print("DATE: " & Text822.Text)
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15) - 545
            ' The date underline starts after the "DATE: " label, so it covers only the date value
            ' and runs 90 past it.
            CX = Printer.CurrentX + (g.MeasureString("DATE: ", XFont).Width * 15)
            TX = (g.MeasureString(Text822.Text, XFont).Width * 15) + CX + 90
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then Printer.Line(CX, CY + 230, TX, CY + 230, -1, False, False)
            ' The row advance uses the 10-point height of a fixed sample string plus 10, and
            ' PAGEREST is reduced by the same amount.
            PAGEREST = PAGEREST - (g.MeasureString("OURFDATE", XFont).Height * 15) - 10
            CY = CY + (g.MeasureString("OURFDATE", XFont).Height * 15) + 10
            Printer.DrawWidth = 3
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "QTPRT" Then
                If TOPRINT = "Y" Then
                    ' Two full-width rules 10 units apart, 300 below the row, drawn with pen width
                    ' 3 and only when TOPRINT is "Y".
                    Printer.Line(FldPnt1, CY + 300, FldPnt6, CY + 300, -1, False, False)
                    Printer.Line(FldPnt1, CY + 310, FldPnt6, CY + 310, -1, False, False)
                End If
            Else
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt1, CY + 300, FldPnt6, CY + 300, -1, False, False)
                    Printer.Line(FldPnt1, CY + 310, FldPnt6, CY + 310, -1, False, False)
                End If
            End If
            ' Reserves 600 units, covering the double rule and the space beneath it, whether or
            ' not the rules were printed.
            PAGEREST = PAGEREST - 600
            CY = CY + 600
            ' Leaves the Printer and XFont set to 11-point regular text for whatever prints after
            ' the heading.
            XFont = SizedXFont(11)
            Printer.FontSize = 11
            Printer.FontBold = False
        End If
    End Sub

    ''' <summary>
    ''' Returns a new regular Times New Roman font at the given point size, after disposing the
    ''' current XFont. Every caller in this class stores the result back in XFont, so only one
    ''' measuring font is alive at a time. No reference to the previous XFont may be used after a
    ''' call, since that font has been disposed.
    ''' </summary>
    Private Function SizedXFont(ByVal size As Single) As System.Drawing.Font
        ' On the first call XFont is Nothing, and the Dispose step is skipped.
        If XFont IsNot Nothing Then XFont.Dispose()
        Return New System.Drawing.Font("TIMES NEW ROMAN", size, FontStyle.Regular)
    End Function

End Class
