' Prints the centred letterhead and title block at the top of a page through the shared Printer
' object, choosing one of two layouts from MTIT. Each line of text is measured with
' g.MeasureString in XFont, scaled by 15 into Printer units, and compared against a printable
' width of 10773 that starts at x = 567. If the text is too wide, the font is shrunk step by step
' until it fits. Every printed line moves the shared cursor CY down and takes the same amount off
' PAGEREST, so callers must set CY and PAGEREST before calling and read them afterwards to place
' the body below the header.
Imports ADODB
Imports System.DirectoryServices
Imports System.String
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out the header from top to bottom, advancing CY as it goes, and relies on g, OURCO,
    ''' OURADD1, OURTEL, OURFAX, OUREMAIL, FldPnt1, FldPnt8 and PPINO being set beforehand. If MTIT
    ''' is not "0", "1" or "2", nothing is printed and CY is unchanged.
    ''' </summary>
    Sub ChtTitle()
        ' Layout "0": company name, address, one contact line and an underlined detail-list title,
        ' each centred within the printable width.
        If MTIT = "0" Then
            XFont = New Font("標楷體", 20)
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            ' The measured width is scaled by 15 before it is compared, because Printer positions
            ' use those larger units and g measures in its own.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                ' Centres the text by splitting the spare width equally on both sides. For
                ' example, a measured width of 300 gives 4500 units, so CurrentX = 567 + (10773 -
                ' 4500) / 2 = 3703.5.
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                ' Each printed line uses its own scaled height plus a gap of 10. The same amount
                ' is taken off PAGEREST and added to CY, which keeps the two values in step.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
            Else
                ' Too wide at 20 points, so the next step is 18, then 16, then 14. XFont and
                ' Printer.FontSize must change together so that the measured width matches what is
                ' printed.
                XFont = New Font("標楷體", 18)
                Printer.FontSize = 18
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                Else
                    XFont = New Font("標楷體", 16)
                    Printer.FontSize = 16
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 16
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                    Else
                        ' Last try for the company name. If it is still too wide at 14 points,
                        ' nothing is printed and CY and PAGEREST are left unchanged, so the
                        ' address moves up into its place.
                        XFont = New Font("標楷體", 14)
                        Printer.FontSize = 14
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 14
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' Starts the address at 14 points no matter which size the name ended up using, and
            ' shrinks it one point at a time down to 11.
            XFont = New Font("標楷體", 14)
            Printer.FontSize = 14
            If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 14
                Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
            Else
                XFont = New Font("標楷體", 13)
                Printer.FontSize = 13
                If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 13
                    Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
                Else
                    XFont = New Font("標楷體", 12)
                    Printer.FontSize = 12
                    If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 12
                        Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
                    Else
                        ' If the address does not fit even at 11 points, it is skipped without
                        ' moving CY.
                        XFont = New Font("標楷體", 11)
                        Printer.FontSize = 11
                        If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURADD1, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 11
                            Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURADD1, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURADD1, XFont).Height * 15)
                        End If
                    End If
                End If
            End If

            ' Switches to a Latin font for the contact line. FontBold is reset here because the
            ' printer keeps whatever state it was left in.
            XFont = New Font("TIMES NEW ROMAN", 12)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 12
            Printer.FontBold = False
            ' Measures the three fields joined with no separators, so the fit test covers only
            ' their text width; the spacing between them comes from whatever width is left over.
            If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURTEL)
                ' Spreads the leftover width in thirds: one third goes between the phone and fax
                ' fields and one between fax and email, and the last third stays as a right
                ' margin. For example, a total of 9000 leaves 1773, so each gap is 591.
                Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURFAX)
                ' The email field starts after the combined width of phone and fax plus two of the
                ' gaps. This makes it line up with where the fax text ends.
                Printer.CurrentX = 567 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OUREMAIL)
                ' The line advance uses only the phone field's height, since all three fields
                ' share one baseline and one font.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Printer.FontSize = 11
                If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURTEL)
                    Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURFAX)
                    Printer.CurrentX = 567 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
                Else
                    ' From 10 points down, only XFont is changed before measuring. The printer
                    ' size is set just before each Print call, so if nothing fits, the printer
                    ' font is left unchanged.
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURTEL)
                        Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURFAX)
                        Printer.CurrentX = 567 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
                    Else
                        ' Smallest size tried for the contact line. If it still does not fit, the
                        ' whole line is skipped and CY does not move.
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURTEL)
                            Printer.CurrentX = 567 + (g.MeasureString(OURTEL, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURFAX)
                            Printer.CurrentX = 567 + (g.MeasureString(OURTEL & OURFAX, XFont).Width * 15) + (10773 - (g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15)) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURTEL, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' Adds a fixed gap of 150 between the letterhead and the title, and takes the same
            ' amount off PAGEREST so the remaining space stays correct.
            CY = CY + (500 - 350)
            PAGEREST = PAGEREST - (500 - 350)

            ' Restores the 標楷體 font name here because the contact line left the printer set to the
            ' Latin font.
            PIQTTLE = "S/O 明 細 表"
            XFont = New Font("標楷體", 17)
            Printer.FontName = "標楷體"
            ' The title has only one size. If it is wider than the printable area, neither the
            ' title nor its underline is printed.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                ' CY moves by the height of a fixed two-character sample rather than the title
                ' itself, while PAGEREST above uses the title's height. Both use the same font, so
                ' the two values still move by about the same amount.
                CY = 10 + CY + (g.MeasureString("採購", XFont).Height * 15)
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                ' The underline is drawn at the new CY, just below the title, and starts 80 units
                ' to the left of the title text.
                CX = Printer.CurrentX - 80
                ' TX = (start - 80) + width + 80, which is the title's right edge. So the rule
                ' runs from 80 left of the title to its end, and the 80 is not added on the right
                ' side.
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80
                Printer.Line(CX, CY, TX, CY)
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            ' Sets the row height to 300. In this method only layout "0" assigns it; the "2"
            ' branch below reads whatever LINH holds when it runs.
            LINH = 300
        End If
        ' Layouts "1" and "2": company name, underlined purchase-order title and order number.
        ' Layout "2" also draws a double rule under the order number.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("標楷體", 20)
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False

            ' Same shrink-to-fit chain as layout "0", but Printer.FontSize is set only inside the
            ' branch that prints. This means a name that never fits leaves the font at 20.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
            Else
                XFont = New Font("標楷體", 18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                    CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                Else
                    XFont = New Font("標楷體", 16)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 16
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                        CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                    Else
                        XFont = New Font("標楷體", 14)
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - (g.MeasureString(OURCO, XFont).Width * 15)) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 14
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (g.MeasureString(OURCO, XFont).Height * 15)
                            CY = 10 + CY + (g.MeasureString(OURCO, XFont).Height * 15)
                        End If
                    End If
                End If
            End If
            ' Adds a fixed gap of 100 before the title, taken equally from PAGEREST and added to
            ' CY.
            CY = CY + (500 - 400)
            PAGEREST = PAGEREST - (500 - 400)
            ' The title keeps the 標楷體 font name set at the start of this branch, since nothing in
            ' between changes it.
            PIQTTLE = "採 購 訂 單"
            XFont = New Font("標楷體", 17)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height * 15)
                ' Moves CY by the sample text's height, as in layout "0", so that the underline
                ' sits right under the title.
                CY = 10 + CY + (g.MeasureString("採購", XFont).Height * 15)
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width * 15)) / 2
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                ' Same underline geometry as in layout "0": it starts 80 units left of the title
                ' and ends at the title's right edge.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 80
                Printer.Line(CX, CY, TX, CY)
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            ' A second gap of 100 comes after the underline, so there are 200 units of spacing
            ' around the title in total, not counting the title itself.
            PAGEREST = PAGEREST - (500 - 400)
            CY = CY + (500 - 400)
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            ' The order number is indented 400 from FldPnt1 instead of being centred. CY does not
            ' move after it is printed, so in layout "1" whatever the caller prints next starts on
            ' the same row.
            Printer.CurrentX = FldPnt1 + 400
            Printer.CurrentY = CY
            Printer.Print("訂單號碼:  " & PPINO)
            ' Only layout "2" moves down by one row height, LINH, past the order number.
            If MTIT = "2" Then
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt1, CY + 10, FldPnt8, CY + 10)
                Printer.Line(FldPnt1, CY + 30, FldPnt8, CY + 30)
                PAGEREST = PAGEREST - 100
                ' Takes off a fixed 100 for the rule band, which covers both lines at offsets 10
                ' and 30 plus some space below them.
                CY = CY + 100
            End If
        End If
    End Sub

End Class
