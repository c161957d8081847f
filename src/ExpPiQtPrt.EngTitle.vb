' Prints the English header of a proforma invoice or quotation through the VB6-compatible Printer
' object. It draws an optional company logo from a fixed folder, then the company name, address
' and contact lines, the document title with its underline, and the reference, date, customer and
' terms rows. Every row follows one pattern: measure the text with g.MeasureString, multiply by 15
' to get printer units, centre or align it, print it only when TOPRINT is "Y", then advance the
' shared cursor CY and take the same amount from PAGEREST. CY and PAGEREST move even when TOPRINT
' is not "Y", so a pass without printing still leaves the header's height in those fields. MTIT
' picks one of three layouts: "0" is the full header, while "1" and "2" are shorter and use
' PIQTTLE and NoTitleHigh as they already stand.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports Microsoft.VisualBasic
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing; it reads and writes form-level fields (CY, PAGEREST,
    ''' NoTitleHigh, PIQTTLE, CX, TX, Xsz, XFont) and the Printer state, so MTIT, TOPRINT, PAGEREST,
    ''' the OUR* strings and ExpTableStru must hold values before the call, and CY and PAGEREST
    ''' carry the result out.
    ''' </summary>
    Public Sub EngTitle()
        '//异形CALL SIGN LOGO及文字
        CallSignFile()
        ' Requery refreshes the recordset before the indexed lookup; Seek needs Index set first,
        ' and EOF afterwards means no row has PICNAME equal to COMPANYLOGO, in which case no logo
        ' is drawn and layout continues.
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        Rs29.Seek("COMPANYLOGO")
        If Not Rs29.EOF Then
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            ' The two rate fields scale only the PNG and JPG drawings, and PICPLEFT shifts only
            ' the BMP drawing; all three are used in printer units after multiplying or scaling
            ' below.
            PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
            PicrateH = Rs29.Fields("PICPRATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICPLEFT").Value
            PicTop = Rs29.Fields("PICPTOP").Value
            ' Dir returns the file name when the path exists and an empty string otherwise; BMP is
            ' checked first, then PNG, then JPG, and only the first one found is drawn.
            If Trim(Dir("C:\TOPEXP\COMPANYLOGO.bmp")) <> "" Then
                Dim oImage As New System.Drawing.Bitmap("C:\TOPEXP\COMPANYLOGO.bmp")
                ' Pixel dimensions are multiplied by 15 to printer units, so a 200 x 80 pixel BMP
                ' is painted 3000 x 1200 at natural size, top 350, left edge 400 + PicLeft * 15,
                ' with no rate scaling.
                PicHeight = oImage.Height * 15
                PicWidth = oImage.Width * 15
                ' The logo is painted at fixed coordinates and does not move CY, so the text rows
                ' below are positioned independently of the logo's size.
                Printer.PaintPicture(oImage, 400 + PicLeft * 15, 350, PicWidth, PicHeight)
            Else
                If Trim(Dir("C:\TOPEXP\CompanyLogo.png")) <> "" Then
                    Dim oImage As New System.Drawing.Bitmap("C:\TOPEXP\CompanyLogo.png")
                    PicHeight = oImage.Height * 15
                    PicWidth = oImage.Width * 15
                    ' PNG is painted at the fixed origin 400,350 and stretched by the rate fields:
                    ' PicRateW 0.5 on a 200 pixel wide image gives 3000 * 0.5 = 1500 units wide;
                    ' PicLeft is not applied here.
                    Printer.PaintPicture(oImage, 400, 350, PicWidth * PicRateW, PicHeight * PicrateH)
                Else
                    If Trim(Dir("C:\TOPEXP\CompanyLogo.jpg")) <> "" Then
                        ' Dir checks the lower-case .jpg name while the Bitmap opens .JPG; drawing
                        ' then matches the PNG branch, scaled by the rate fields at 400,350.
                        Dim oImage As New System.Drawing.Bitmap("C:\TOPEXP\CompanyLogo.JPG")
                        PicHeight = oImage.Height * 15
                        PicWidth = oImage.Width * 15
                        Printer.PaintPicture(oImage, 400, 350, PicWidth * PicRateW, PicHeight * PicrateH)
                    End If
                End If
            End If
        End If
        ' The recordset and its connection are closed on every path, whether or not the logo row
        ' was found, and RsOp29 is set to "N" together with them; later code must reopen Rs29
        ' before using it.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"

        '确定打印标题的位置
        If Trim(OURCO) = "" Then
            ' CY is reset here, so the header always starts at 400 or 600 whatever CY held on
            ' entry; from this point every change to CY is matched by an opposite change to
            ' PAGEREST, keeping their sum constant.
            CY = 600
        Else
            CY = 400
        End If
        ' Layout "0" prints the full header: company name, two address lines, the contact line,
        ' title, reference and date, customer block and the terms rows.
        If MTIT = "0" Then
            Printer.FontBold = False
            ' The company name tries 20, 18, 14 and 12 point in turn and prints at the first size
            ' whose width times 15 is at most 10773; if none fits, nothing is printed and CY and
            ' PAGEREST do not move for this row.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                ' Centring inside the 10773-wide band that begins at 300: a name measuring 600
                ' wide becomes 9000 units and starts at 300 + (10773 - 9000) / 2 = 1186.5.
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                ' FontSize must equal the size used for measuring, otherwise the printed text
                ' would not match the computed centring and height.
                Printer.FontSize = 20
                If TOPRINT = "Y" Then
                    ' Print moves the printer cursor, so CurrentX and CurrentY are set explicitly
                    ' before every row instead of relying on where the previous print left them.
                    Printer.Print(OURCO)
                End If
                ' Each printed row costs its measured height plus 10, taken from PAGEREST and
                ' added to CY in equal amounts.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                ' Second attempt at 18 point, reached only when the 20 point width exceeded 10773.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)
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
                        ' Last attempt at 12 point; when even this is too wide the row is skipped
                        ' silently and Xsz keeps the 12 point measurement.
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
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
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then
                    Printer.Print(OURADD1)
                End If
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                ' The next row starts 10 below the bottom of this one, using the height measured
                ' at whichever size was printed.
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then
                            Printer.Print(OURADD1)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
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
            ' NoTitleHigh is only added to here, never reset; it collects the heights of the two
            ' address lines and the contact line without their 10 spacing, for layouts "1" and "2"
            ' to reserve as blank space. If no size fitted, Xsz still holds the 9 point
            ' measurement, so that height is counted even though nothing was printed.
            NoTitleHigh = NoTitleHigh + Xsz.Height * 15
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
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
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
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
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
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
            NoTitleHigh = NoTitleHigh + Xsz.Height * 15
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
            ' Telephone, fax and e-mail are measured as one joined string to choose a size, then
            ' printed as three separate pieces on the same row.
            Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
            If Xsz.Width * 15 <= 10773 Then
                ' OURTEL starts at the left edge 300; the leftover width, 10773 minus the joined
                ' width, is split into thirds, one third placed after OURTEL, one after OURFAX,
                ' and the last third left to the right of OUREMAIL.
                Printer.CurrentX = 300
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then
                    Printer.Print(OURTEL)
                End If
                ' Worked example: a joined width of 9000 leaves 1773, giving a gap of 591; with
                ' OURTEL 3000 wide, OURFAX starts at 300 + 3000 + 591 = 3891.
                Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then
                    Printer.Print(OURFAX)
                End If
                ' The factor 2 puts two gaps before OUREMAIL, one after each earlier piece, and
                ' the width of OURTEL & OURFAX places it after both texts.
                Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                If TOPRINT = "Y" Then
                    Printer.Print(OUREMAIL)
                End If
                ' All three pieces share one CurrentY and one font size, so the row advances once,
                ' by the joined string's height plus 10.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                ' The contact row falls back to 11, 10 and 9 point like the address lines, always
                ' re-measuring the joined string at each size.
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 300
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then
                        Printer.Print(OURTEL)
                    End If
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then
                        Printer.Print(OURFAX)
                    End If
                    Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    If TOPRINT = "Y" Then
                        Printer.Print(OUREMAIL)
                    End If
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 300
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then
                            Printer.Print(OURTEL)
                        End If
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then
                            Printer.Print(OURFAX)
                        End If
                        Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        If TOPRINT = "Y" Then
                            Printer.Print(OUREMAIL)
                        End If
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 300
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then
                                Printer.Print(OURTEL)
                            End If
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then
                                Printer.Print(OURFAX)
                            End If
                            Printer.CurrentX = 300 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            If TOPRINT = "Y" Then
                                Printer.Print(OUREMAIL)
                            End If
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' The contact row height is the last addition to NoTitleHigh; a fixed 100 gap then
            ' separates the contact block from the title.
            NoTitleHigh = NoTitleHigh + Xsz.Height * 15
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            ' PIQTTLE is assigned only in this layout; PRTFORM values CNPIPRT, PIPRNT and PIFBND
            ' give PROFORMA INVOICE and any other value gives QUOTATION.
            If ExpTableStru.PRTFORM = "CNPIPRT" Or ExpTableStru.PRTFORM = "PIPRNT" Or ExpTableStru.PRTFORM = "PIFBND" Then
                PIQTTLE = "PROFORMA INVOICE"
            Else
                PIQTTLE = "QUOTATION"
            End If
            ' The title has no fallback size: at 15 point it is printed and underlined only if it
            ' fits in 10773; otherwise neither appears and CY does not move for it.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then
                    Printer.Print(PIQTTLE)
                End If
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
                ' The underline sits at the new CY, directly below the title, from 80 left of the
                ' title's start to 80 past its end: CX = start - 80, TX = CX + width + 160.
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                ' DrawWidth 8 applies only to the title rule and is set back to 1 so the later
                ' underlines draw thin.
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + Xsz.Width * 15 + 160
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY, TX, CY)
                End If
                ' The thick rule is charged a fixed 8 in both CY and PAGEREST, matching its draw
                ' width.
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
                Printer.DrawWidth = 1
            End If
            ' From here the rows use 10 point, and XFont is rebuilt at 10 point so every
            ' measurement below matches Printer.FontSize.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("OUR REF: " & ExpTableStru.PINO)
            End If
            '一般底线
            CX = 567 + (g.MeasureString("OUR REF: ", XFont).Width * 15) - 45
            ' The reference underline runs at CY + 230, below the 10 point text, from CX = 522 +
            ' width of "OUR REF: " to CX plus the PINO width plus 90.
            TX = CX + (g.MeasureString(ExpTableStru.PINO, XFont).Width * 15) + 90
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230)
            End If
            ' DATE is right-aligned: starting at 11173 - width - 545 puts its right end at 10628
            ' for any length; a 1500 wide date string starts at 9128.
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont).Width * 15) - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("DATE: " & ExpTableStru.MDATE)
            End If
            ' CurrentX is recomputed the same way because Print moved it; the underline starts
            ' after the "DATE: " label and extends 200 past the date's measured width.
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont).Width * 15) - 545
            CX = Printer.CurrentX + (g.MeasureString("DATE: ", XFont).Width * 15)
            TX = CX + (g.MeasureString(ExpTableStru.MDATE, XFont).Width * 15) + 200
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230)
            End If
            ' The reference and date row advances a fixed 325 in this layout, not a measured
            ' height.
            PAGEREST = PAGEREST - 325
            CY = CY + 325

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                ' The customer name starts at 400; the order number shares this row, right-aligned
                ' like the date, and is printed and underlined only when MCSODR is not blank.
                Printer.Print("MESSRS, " & ExpTableStru.CSTMNAME)
            End If
            If Trim(ExpTableStru.MCSODR) <> "" Then
                Printer.CurrentX = 11173 - (g.MeasureString("YOUR ORDER NO.: " & ExpTableStru.MCSODR, XFont).Width * 15) - 545
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print("YOUR ORDER NO.: " & ExpTableStru.MCSODR)
                End If
                Printer.CurrentX = 11173 - (g.MeasureString("YOUR ORDER NO.: " & (ExpTableStru.MCSODR), XFont).Width * 15) - 545
                CX = Printer.CurrentX + (g.MeasureString("YOUR ORDER NO.: ", XFont).Width * 15)
                TX = CX + (g.MeasureString(ExpTableStru.MCSODR, XFont).Width * 15) + 200
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY + 230, TX, CY + 230)
                End If
            End If
            ' The customer block steps by the 10 point height of "MESSRS" times 15, without the
            ' extra 10 the other rows add.
            PAGEREST = PAGEREST - (g.MeasureString("MESSRS", XFont).Height * 15)
            CY = CY + (g.MeasureString("MESSRS", XFont).Height * 15)
            ' Both address lines are indented to 400 + width of "MESSRS, " + 45, so they start
            ' just past where the customer name begins.
            Printer.CurrentX = 400 + (g.MeasureString("MESSRS, ", XFont).Width * 15) + 45
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print(ExpTableStru.MADDA)
            End If
            PAGEREST = PAGEREST - (g.MeasureString("MESSRS, ", XFont).Height * 15)
            ' Each address line advances one step even when MADDA or MADDB is blank, so the block
            ' always takes three lines.
            CY = CY + (g.MeasureString("MESSRS, ", XFont).Height * 15)
            Printer.CurrentX = 400 + (g.MeasureString("MESSRS, ", XFont).Width * 15) + 45
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print(ExpTableStru.MADDB)
            End If
            PAGEREST = PAGEREST - (g.MeasureString("MESSRS, ", XFont).Height * 15)
            CY = CY + (g.MeasureString("MESSRS, ", XFont).Height * 15)
            ' A fixed 150 gap separates the customer block from the delivery and payment terms.
            PAGEREST = PAGEREST - 150
            CY = CY + 150
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("TERM OF DELIVERY: " & ExpTableStru.MTERM)
            End If
            ' Each terms row steps by the measured height of a short sample word plus 10; the
            ' sample, not the printed text, sets the step, so the rows are evenly spaced.
            PAGEREST = PAGEREST - (g.MeasureString("TERM", XFont).Height * 15) - 10
            CY = CY + (g.MeasureString("TERM", XFont).Height * 15) + 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("TIME OF DELIVERY: " & ExpTableStru.MRMK1)
            End If
            PAGEREST = PAGEREST - (g.MeasureString("TIME", XFont).Height * 15) - 10
            CY = CY + (g.MeasureString("TIME", XFont).Height * 15) + 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("TERMS OF PAYMENT: " & ExpTableStru.MRMK2)
            End If
            PAGEREST = PAGEREST - (g.MeasureString("TERM", XFont).Height * 15) - 10
            CY = CY + (g.MeasureString("TERM", XFont).Height * 15) + 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("PACKING: " & ExpTableStru.MRMK3)
            End If
            ' After PACKING, CY advances only inside this branch, so when MRMK4 is blank the
            ' method leaves CY at the top of the PACKING row; MRMK5 is printed only when MRMK4 is
            ' also present.
            If Trim(ExpTableStru.MRMK4) <> "" Then
                PAGEREST = PAGEREST - (g.MeasureString("PACKING", XFont).Height * 15) - 10
                CY = CY + (g.MeasureString("PACKING", XFont).Height * 15) + 10
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print("REMARKS: " & ExpTableStru.MRMK4)
                End If
                PAGEREST = PAGEREST - (g.MeasureString("REMARK", XFont).Height * 15) - 10
                CY = CY + (g.MeasureString("REMARK", XFont).Height * 15) + 10
                If Trim(ExpTableStru.MRMK5) <> "" Then
                    ' MRMK5 is indented to 400 + width of "REMARKS: " - 45, close under the start
                    ' of the MRMK4 text.
                    Printer.CurrentX = 400 + (g.MeasureString("REMARKS: ", XFont).Width * 15) - 45
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(ExpTableStru.MRMK5)
                    End If
                    PAGEREST = PAGEREST - (g.MeasureString("REMARK", XFont).Height * 15) - 10
                    CY = CY + (g.MeasureString("REMARK", XFont).Height * 15) + 10
                End If
            End If
        End If

        ' Layout "1" prints only the company name, title and reference and date row; the company
        ' name uses the same 20, 18, 14, 12 point fallback as layout "0".
        If MTIT = "1" Then
            Printer.FontBold = False
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)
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
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)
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
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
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
            ' When Text50 is blank, NoTitleHigh plus 10 is left empty, so the title drops by
            ' roughly the height of the address and contact rows that layout "0" would have
            ' printed.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = CY + 10 + NoTitleHigh
            End If
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            ' PIQTTLE is printed as it stands, since this layout does not assign it.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then
                    Printer.Print(PIQTTLE)
                End If
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15

                Printer.CurrentX = 300 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                ' Same thick rule as layout "0": DrawWidth 8, 80 overhang on each side, then
                ' DrawWidth back to 1.
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + Xsz.Width * 15 + 160
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY, TX, CY)
                End If
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
                Printer.DrawWidth = 1
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("OUR REF: " & ExpTableStru.PINO)
            End If
            '一般底线
            CX = 567 + (g.MeasureString("OUR REF: ", XFont).Width * 15) - 45
            TX = CX + (g.MeasureString(ExpTableStru.PINO, XFont).Width * 15) + 90
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230)
            End If
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont).Width * 15) - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("DATE: " & ExpTableStru.MDATE)
            End If
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont).Width * 15) - 545
            CX = Printer.CurrentX + (g.MeasureString("DATE: ", XFont).Width * 15)
            ' Unlike layout "0", the date underline extends only 90 past the date, and the row
            ' then advances just 10, leaving the next content close under the reference line.
            TX = CX + (g.MeasureString(ExpTableStru.MDATE, XFont).Width * 15) + 90
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230)
            End If
            PAGEREST = PAGEREST - 10
            CY = CY + 10
        End If

        ' Layout "2" matches layout "1" up to the reference and date row, then adds a double
        ' horizontal rule and a 600 gap.
        If MTIT = "2" Then
            Printer.FontBold = False
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 20)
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
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", 18)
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
                    XFont = New System.Drawing.Font("TIMES NEW ROMAN", 14)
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
                        XFont = New System.Drawing.Font("TIMES NEW ROMAN", 12)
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
            ' As in layout "1", a blank Text50 reserves NoTitleHigh plus 10 in place of the
            ' address and contact rows.
            If Trim(Text50.Text) = "" Then
                PAGEREST = PAGEREST - 10 - NoTitleHigh
                CY = CY + 10 + NoTitleHigh
            End If
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 15)
            ' The title is measured afresh on each use instead of through Xsz, so Xsz keeps the
            ' company-name measurement after this block.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 15
                If TOPRINT = "Y" Then
                    Printer.Print(PIQTTLE)
                End If
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(PIQTTLE, XFont).Height * 15

                Printer.CurrentX = 300 + (10773 - g.MeasureString(PIQTTLE, XFont).Width * 15) / 2
                Printer.CurrentY = CY
                ' This underline runs from 80 left of the title to 20 past its end (width + 100
                ' from CX) and uses whatever DrawWidth is in effect, since this layout does not
                ' set it.
                CX = Printer.CurrentX - 80
                TX = CX + g.MeasureString(PIQTTLE, XFont).Width * 15 + 100
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY, TX, CY)
                End If
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10)
            ' The reference and date row is laid out exactly as in layout "1", including the 90
            ' overhang on the date underline.
            Printer.FontBold = False
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("OUR REF: " & ExpTableStru.PINO)
            End If
            '一般底线
            CX = 567 + (g.MeasureString("OUR REF: ", XFont).Width * 15) - 45
            TX = CX + (g.MeasureString(ExpTableStru.PINO, XFont).Width * 15) + 90
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230)
            End If
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont).Width * 15) - 545
            Printer.CurrentY = CY
            If TOPRINT = "Y" Then
                Printer.Print("DATE: " & ExpTableStru.MDATE)
            End If
            Printer.CurrentX = 11173 - (g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont).Width * 15) - 545
            CX = Printer.CurrentX + (g.MeasureString("DATE: ", XFont).Width * 15)
            TX = CX + (g.MeasureString(ExpTableStru.MDATE, XFont).Width * 15) + 90
            If TOPRINT = "Y" Then
                Printer.Line(CX, CY + 230, TX, CY + 230)
            End If
            PAGEREST = PAGEREST - 10
            CY = CY + 10

            If TOPRINT = "Y" Then
                Printer.Line(FldPnt1, CY + 300, FldPnt8, CY + 300)
                Printer.Line(FldPnt1, CY + 310, FldPnt8, CY + 310)
            End If

            ' The 600 advance moves CY past the double rule, leaving space below it before the
            ' next content.
            PAGEREST = PAGEREST - 600
            CY = CY + 600
        End If
    End Sub
End Class
