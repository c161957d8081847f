' Draws the heading block of a printed export document, such as an invoice, weight list, packing
' list, proforma invoice or price list, through the VB6-style Printer object in twips. EngTitle
' picks one of three layouts from MTIT: "0" prints the full letterhead, the document title and a
' two-column grid of buyer and shipment details; "1" prints the company name and title; "2" adds
' an underline under the title, a reference and date line and a double rule. The running vertical
' position CY and the remaining page space PAGEREST are shared state, and every advance of CY is
' subtracted from PAGEREST too, so later printing code can continue from CY and judge how much
' room is left. The letterhead heights are added up in NoTitleHigh, which layouts "1" and "2" read
' back to leave the same gap when Text50 is blank.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADOX
Imports System.Drawing.Printing
Imports System.Data.OleDb

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

#Region "PROCEDURE"
    ''' <summary>
    ''' Text is only sent to the printer when TOPRINT is "Y", but CY, PAGEREST and NoTitleHigh are
    ''' advanced either way, so the same call can serve as a measuring pass. An MTIT value other
    ''' than "0", "1" or "2" only sets the starting CY.
    ''' </summary>
    Sub EngTitle()
        'FOR JALRINEX INVOICE NO TITLE
        If Trim(OURCO) = "" Then
            CY = 600
        Else
            CY = 400
        End If

        ' Full letterhead layout: company name, two address lines and a contact line, each centred
        ' or spread over a 10773-twip wide band that starts at X = 300, followed by the title and
        ' the detail grid.
        If MTIT = "0" Then
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False

            ' XFont is used only to measure text with g; the Printer font size is set separately
            ' before each Print so the printed size matches the size that was measured.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)
            ' Measured widths are multiplied by 15 and compared with 10773, the usable band width
            ' in printer units. The name is tried at 20, 18, 14 and then 12 points, and the first
            ' size that fits is used.
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then       'OUR CO=20P 15TWIP*20= 300TWIP
                ' Centres the text in the band: the left margin 300 plus half of the unused width.
                ' For a name measuring 6000 twips, X = 300 + (10773 - 6000) / 2 = 2686.5.
                Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then Printer.Print(OURCO)
                ' Each printed line costs its measured height plus a 10-twip gap, and the same
                ' amount is taken from PAGEREST and added to CY at the next line.
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            Else
                ' The name was wider than the band at 20 points, so it is measured again at 18
                ' points.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then   'OUR CO=18P 15TWIP*18= 270TWIP
                    Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then   'OUR CO=14P 15TWIP*14= 210TWIP
                        Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
                        ' Last size tried. If the name still does not fit at 12 points, nothing is
                        ' printed and CY and PAGEREST stay where they were.
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' NoTitleHigh grows by the height measured with whichever font XFont holds at this
            ' point, even when nothing was printed because no size fit. It collects no 10-twip
            ' gaps, which layouts "1" and "2" add back once.
            NoTitleHigh = NoTitleHigh + g.MeasureString(OURCO, XFont).Height * 15
            ' The first address line starts at 12 points and can shrink to 11, 10 and 9; it is
            ' centred the same way as the company name.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
            If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
                If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then   'OUR CO=11P 15TWIP*11= 165TWIP
                    Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then   'OUR CO=10P 15TWIP*10= 150TWIP
                        Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
                        If g.MeasureString(OURADD1, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD1, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' Adds the first address line's height to NoTitleHigh, using the last font that was
            ' tried for it.
            NoTitleHigh = NoTitleHigh + g.MeasureString(OURADD1, XFont).Height * 15
            ' The second address line follows the same 12 to 9 point fallback and centring as the
            ' first.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
            If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD2, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURADD2)
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD2, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURADD2, XFont).Height * 15
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
                If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then   'OUR CO=11P 15TWIP*11= 165TWIP
                    Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD2, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURADD2)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD2, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURADD2, XFont).Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then   'OUR CO=10P 15TWIP*10= 150TWIP
                        Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD2, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURADD2)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD2, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURADD2, XFont).Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
                        If g.MeasureString(OURADD2, XFont).Width * 15 <= 10773 Then   'OUR CO=9P 15TWIP*9= 135TWIP
                            Printer.CurrentX = 300 + (10773 - g.MeasureString(OURADD2, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURADD2)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD2, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURADD2, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' Adds the second address line's height to NoTitleHigh.
            NoTitleHigh = NoTitleHigh + g.MeasureString(OURADD2, XFont).Height * 15
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
            ' Telephone, fax and e-mail share one line. They are measured together and printed at
            ' the first size from 12 down to 9 points at which the three pieces joined together
            ' fit in the band.
            If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then
                ' The telephone text starts at the left edge of the band and is not centred.
                Printer.CurrentX = 300
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURTEL)
                ' The band width that the three pieces leave free is cut into thirds. The fax
                ' starts one third of it after the telephone text. With a joined width of 9000 and
                ' a telephone width of 3000, slack = 1773 and the fax starts at 300 + 3000 + 591 =
                ' 3891.
                Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OURFAX)
                ' The e-mail starts two thirds of the slack after the telephone and fax texts.
                ' Continuing the example, with telephone plus fax at 6000 it starts at 300 + 6000
                ' + 1182 = 7482, so the last third is left free at the right.
                Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                ' The line height is taken from the telephone text alone, at the size that was
                ' chosen.
                PAGEREST = PAGEREST - 10 - (g.MeasureString(OURTEL, XFont).Height * 15)
                CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
                If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then    'OUR CO=11P 15TWIP*11= 165TWIP
                    Printer.CurrentX = 300
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURTEL)
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OURFAX)
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then    'OUR CO=10P 15TWIP*10= 150TWIP
                        Printer.CurrentX = 300
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURTEL)
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OURFAX)
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
                        If g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15 <= 10773 Then    'OUR CO=9P 15TWIP*9= 135TWIP
                            Printer.CurrentX = 300
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURTEL)
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OURFAX)
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' Adds the contact line's height to NoTitleHigh. This is the last letterhead line
            ' counted.
            NoTitleHigh = NoTitleHigh + g.MeasureString(OURTEL, XFont).Height * 15

            'BODY TITLE
            CY = CY + 100
            ' The 100-twip gap before the document title is also taken from PAGEREST.
            PAGEREST = PAGEREST - 100
            ' Maps the print form code to the document title. A code not listed here leaves
            ' PIQTTLE with whatever value it already held, and layouts "1" and "2" use PIQTTLE
            ' without setting it.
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
            ' The title is printed at 15 points, centred, and only if it fits the band. There is
            ' no smaller fallback size, so a title that is too wide is skipped without moving CY.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                ' CY moves by the height of a fixed sample string rather than of the title itself,
                ' while PAGEREST uses the title's height.
                CY = 10 + CY + g.MeasureString("INVOICEPKGT", XFont).Height * 15
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
            End If

            'ORIGIN TITLE
            LINH = 300
            ' Detail grid: rows LINH = 300 twips tall, outer borders at FldPnt1 and FldPnt6, and a
            ' thinner divider at FldPnt3 splitting buyer data on the left from invoice data on the
            ' right.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            ' The outer verticals are drawn with DrawWidth 4. Each row below draws its own short
            ' vertical segments from CY to CY + LINH, so the borders build up row by row.
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            ' Top edge of the grid across both columns.
            Printer.Line(FldPnt1, CY, FldPnt6, CY, , , )    'LINE
            Printer.DrawWidth = 2
            ' The column divider is drawn thinner, with DrawWidth 2.
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , )
            ' Text inside a cell is inset 80 twips from the column edge and 30 twips from the row
            ' top. This offset is used in every row.
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("BUYER'S NAME & ADDRESS  : ")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("INVOICE DATE : " & Text822.Text)
            ' Each finished row moves CY down by LINH and takes the same amount from PAGEREST.
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            ' Rule across the right column only, under the invoice date. Rows on the left stay
            ' open so the buyer text can run over more than one row.
            Printer.Line(FldPnt3, CY, FldPnt6, CY, , , )
            '======
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            ' XFont stays at 11 points from here to the end of this layout. The width checks for
            ' Text827, Text828 and Text829 depend on it matching the 11-point printer font.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Printer.FontSize = 11
            ' The buyer text is measured after trimming and compared with the left column width,
            ' FldPnt3 - FldPnt1. If it fits, it is printed whole on this row and the next left
            ' cell is left blank.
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
                ' Too wide for one row: characters 1 to 50 go on this row and 51 to 60 on the
                ' next, so anything after the 60th character is not printed.
                Printer.Print(Mid(Text827.Text, 1, 50))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("INVOICE NUMBER : " & ExpTableStru.PINO & " [" & ExpTableStru.PKTRN & "]")
            End If
            ' Draws this row's border segments after the text. The outer ones use DrawWidth 4 and
            ' the divider uses 2.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, , , )
            '======
            If g.MeasureString(Trim(Text827.Text), XFont).Width * 15 < FldPnt3 - FldPnt1 Then
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                ' Printing an empty string still moves the printer's current position; the visible
                ' cell stays blank because the whole buyer text fit on the row above.
                Printer.Print("")
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("L/C NO. : " & Text823.Text)
            Else
                Printer.CurrentX = FldPnt1 + 80
                Printer.CurrentY = CY + 30
                ' Second part of a long buyer text: up to 10 characters, starting at the 51st.
                Printer.Print(Mid(Text827.Text, 51, 10))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("L/C NO. : " & Text823.Text)
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, , , )
            ' Text828 gets the same one-row-or-split handling as Text827, using the 11-point XFont
            ' set earlier.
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
                ' Characters 1 to 50 of Text828; the next row prints characters 51 to 60.
                Printer.Print(Mid(Text828.Text, 1, 50))
                Printer.CurrentX = FldPnt3 + 80
                Printer.CurrentY = CY + 30
                Printer.FontSize = 11
                Printer.Print("CONTRACT NO : ")
            End If
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt6, CY, , , )
            ' The same fit test as above decides whether the next left cell is blank or carries
            ' the rest of Text828.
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Text829 is handled like the other two buyer fields, while the right column shows the
            ' value of Text80.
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH

            ' Second row for Text829; the right column shows Text81.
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            ' From here on each left cell holds fixed content, a label or a blank, and is not
            ' split.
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            ' Rule across the left column only, opening the departure and destination section.
            Printer.Line(FldPnt1, CY, FldPnt3, CY, , , )
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            ' This label is printed at whatever Printer font size is still set, which is 11 points
            ' from the rows above.
            Printer.Print("PORT OF DEPARTURE & DESTINATION :")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text83.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            'FROM : VESSEL
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            ' Left cell joins the fixed word FROM with the text of Text825.
            Printer.Print("FROM " & Text825.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text85.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            'TO : VESSEL
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            ' Left cell joins the fixed word TO with the text of Text826.
            Printer.Print("TO " & Text826.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text87.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            'TOTAL PACKAGES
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            ' Rule across the left column only, opening the terms of delivery and payment section.
            Printer.Line(FldPnt1, CY, FldPnt3, CY, , , )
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            'CONTAINER NUMBER
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt3
            Printer.CurrentY = CY
            Printer.DrawWidth = 2
            ' Rule across the right column only, above the total packages label.
            Printer.Line(FldPnt3, CY, FldPnt6, CY, , , )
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
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            'CONTAINER NO
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            Printer.Print("")
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            ' Both cells of this row are blank; the row only adds border segments and moves CY
            ' down by LINH.
            Printer.Print("")
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '==============
            'MARKS AND NUMBERS / CONTAINER NO./SEAL NO.
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            ' Left shows Text831 and right shows Text824.
            Printer.Print(Text831.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print(Text824.Text)
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
            '======
            CY = CY + LINH
            PAGEREST = PAGEREST - LINH
            Printer.CurrentX = FldPnt1 + 80
            Printer.CurrentY = CY + 30
            ' Last grid row. CY is not advanced after it and no bottom rule is drawn, so on return
            ' CY still points at the top of this row.
            Printer.Print(Text832.Text)
            Printer.CurrentX = FldPnt3 + 80
            Printer.CurrentY = CY + 30
            Printer.FontSize = 11
            Printer.Print("")
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , , )
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , , )
            Printer.DrawWidth = 2
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , , ) 'LINE
        End If
        '-----------------------------------------------------
        'TITLE
        If MTIT = "1" Then
            ' Short layout: company name only, with the same 20, 18, 14, 12 point fallback and
            ' centring, no address or contact lines, and no changes to NoTitleHigh.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then       'OUR CO=20P 15TWIP*20= 300TWIP
                Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then   'OUR CO=18P 15TWIP*18= 270TWIP
                    Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then   'OUR CO=14P 15TWIP*14= 210TWIP
                        Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                        End If
                    End If
                End If
            End If

            ' With Text50 blank, skips down by the stored letterhead height plus a 10-twip gap,
            ' keeping the title at the height it would have below a full letterhead.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = CY + 10 + NoTitleHigh
            End If
            ' The 100-twip gap before the title, also taken from PAGEREST.
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)
            ' Prints the current PIQTTLE centred at 15 points. This layout does not choose the
            ' title from PRTFORM, so it uses the value PIQTTLE already holds.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                ' The line advance uses the height of the fixed word INVOICE rather than the title
                ' text.
                CY = 10 + CY + g.MeasureString("INVOICE", XFont).Height * 15
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
            End If
        End If

        '-----------------------------------------------------
        'TITLE
        If MTIT = "2" Then
            ' Layout with underlined title, reference and date. It repeats the company name
            ' fallback and the Text50 gap of layout "1".
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 20
            Printer.FontBold = False

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)
            If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then       'OUR CO=20P 15TWIP*20= 300TWIP
                Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                If TOPRINT = "Y" Then Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
                If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then   'OUR CO=18P 15TWIP*18= 270TWIP
                    Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)
                    If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then   'OUR CO=14P 15TWIP*14= 210TWIP
                        Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        If TOPRINT = "Y" Then Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
                        If g.MeasureString(OURCO, XFont).Width * 15 <= 10773 Then
                            Printer.CurrentX = 300 + (10773 - g.MeasureString(OURCO, XFont).Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                        End If
                    End If
                End If
            End If

            ' Same NoTitleHigh gap as layout "1" when Text50 is blank.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = CY + 10 + NoTitleHigh
            End If
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)
            ' As in layout "1", the title is printed only if it fits at 15 points. The underline
            ' and its 8-twip advance below also depend on that.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                CY = 10 + CY + g.MeasureString("INVOICE", XFont).Height * 15
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                ' Thick underline under the title. X is reset to the title's left edge and Y to
                ' the new CY just below it.
                Printer.DrawWidth = 8
                ' The underline starts 80 twips left of the title and ends 20 twips past its right
                ' edge: CX + width + 100 = left edge - 80 + width + 100.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width * 15) + 100
                If TOPRINT = "Y" Then Printer.Line(CX, CY, TX, CY, , , )
                PAGEREST -= 8
                ' The underline takes up 8 twips, taken from PAGEREST and added to CY to match the
                ' pen width.
                CY = 8 + CY
            End If
            ' The reference and date line uses 10 points, not bold, for both measuring and
            ' printing.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            ' Reference line at X = 400: the PPINO value followed by PKTRN in brackets.
            If TOPRINT = "Y" Then Printer.Print("OUR REF: " & PPINO & " [" & ExpTableStru.PKTRN & "] ")
            ' The reference underline starts at 522 plus the width of the "OUR REF: " label, 567 -
            ' 45, and runs 90 twips past the width of the value. It lies 230 twips below the top
            ' of the line.
            CX = 567 + g.MeasureString("OUR REF: ", XFont).Width * 15 - 45
            TX = g.MeasureString(PPINO & " [" & ExpTableStru.PKTRN & "] ", XFont).Width * 15 + CX + 90
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then Printer.Line(CX, CY + 230, TX, CY + 230, , , )
            ' Right-aligns the date text so it ends at 11173 - 545 = 10628 twips.
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then Printer.Print("DATE: " & Text822.Text)
            Printer.CurrentX = 11173 - g.MeasureString("DATE: " & Text822.Text, XFont).Width * 15 - 545
            ' The date underline starts after the "DATE: " label and covers the date text plus 90
            ' twips, at the same 230-twip depth as the reference underline.
            CX = Printer.CurrentX + g.MeasureString("DATE: ", XFont).Width * 15
            TX = (g.MeasureString(Text822.Text, XFont).Width * 15) + CX + 90
            Printer.DrawWidth = 2
            If TOPRINT = "Y" Then Printer.Line(CX, CY + 230, TX, CY + 230, , , )
            ' Both text lines share one row, so CY moves once, by the height of a fixed sample
            ' string plus 10.
            PAGEREST = PAGEREST - g.MeasureString("OURFDATE", XFont).Height * 15 - 10
            CY = CY + g.MeasureString("OURFDATE", XFont).Height * 15 + 10
            Printer.DrawWidth = 3
            ' Both branches draw the same pair of rules 300 and 310 twips below the reference
            ' line, across FldPnt1 to FldPnt6, so the print form code gives the same result here.
            If ExpTableStru.PRTFORM = "INPRNT" Or ExpTableStru.PRTFORM = "PIPRT" Or ExpTableStru.PRTFORM = "QTPRT" Then
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt1, CY + 300, FldPnt6, CY + 300, , , )
                    Printer.Line(FldPnt1, CY + 310, FldPnt6, CY + 310, , , )
                End If
            Else
                If TOPRINT = "Y" Then
                    Printer.Line(FldPnt1, CY + 300, FldPnt6, CY + 300, , , )
                    Printer.Line(FldPnt1, CY + 310, FldPnt6, CY + 310, , , )
                End If
            End If
            ' Leaves 600 twips below the reference line, which covers the double rule, and takes
            ' the same amount from PAGEREST.
            PAGEREST -= 600
            CY = CY + 600
            ' Leaves the printer at 11 points, not bold, for the printing that continues from CY
            ' after this layout.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Printer.FontSize = 11
            Printer.FontBold = False
        End If

    End Sub
#End Region
End Class
