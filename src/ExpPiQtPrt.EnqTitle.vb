' Prints the heading block of an enquiry sheet through the Printer compatibility object, moving
' down the page with the shared vertical cursor CY and subtracting each advance from PAGEREST.
' Each centred line is measured with g.MeasureString in a matching Font and scaled by 15 into
' printer coordinates. It is then checked against a 10773-wide area that starts at x 567; if it is
' too wide, the next smaller size is tried. MTIT chooses the layout: "0" prints name, address,
' contact row, title, number and date, a rule and a three-line recipient block, while "1" and "2"
' stop after the rule.
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Company-name and contact fields are declared As Object, so expressions like OURTEL + OURFAX
    ''' + OUREMAIL are resolved by late binding, which joins them as text when they hold strings.
    ''' </summary>
    Dim OURCO As Object
    Dim OURADD1 As Object
    Dim OURTEL As Object
    Dim OURFAX As Object
    Dim OUREMAIL As Object
    ''' <summary>
    ''' Right-hand x end of the separator rule drawn under the number and date row in both layouts.
    ''' </summary>
    Dim FldPnt8 As Object
    ''' <summary>
    ''' Holds the size from the most recent measurement, so each advance of CY uses the height of
    ''' the font size that actually fitted.
    ''' </summary>
    Dim Xsz As System.Drawing.SizeF

    ''' <summary>
    ''' A line that fits at none of its tried sizes is not printed and leaves CY and PAGEREST
    ''' unchanged. Any MTIT other than "0", "1" or "2" prints nothing.
    ''' </summary>
    Sub EnqTitle()
        If MTIT = "0" Then
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = New System.Drawing.Font("標楷體", 20)
            ' Width and height come back in g's units and are multiplied by 15 before being
            ' compared with or added to printer positions.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                ' Centring example: a measured width of 500 becomes 7500, so CurrentX = 567 +
                ' (10773 - 7500) / 2 = 2203.5.
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                ' PAGEREST falls by exactly what CY gains: the line height plus a 10-unit gap.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                ' Sizes are tried in the order 20, 18, 14 and 12. Printer.FontSize is only changed
                ' inside the branch that fits, so it matches the size that was measured.
                XFont = New System.Drawing.Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New System.Drawing.Font("標楷體", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New System.Drawing.Font("標楷體", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' The address line starts at 14 and shrinks through 13 and 12 to 11, independently of
            ' the size chosen for the company name.
            XFont = New System.Drawing.Font("標楷體", 14)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 14
                Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                Printer.FontSize = 13
                XFont = New System.Drawing.Font("標楷體", 13)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 13
                    Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    Printer.FontSize = 12
                    XFont = New System.Drawing.Font("標楷體", 12)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 12
                        Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        Printer.FontSize = 11
                        XFont = New System.Drawing.Font("標楷體", 11)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 11
                            Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' Telephone, fax and e-mail share one row, and the fit test measures the three texts
            ' joined as if they were a single string.
            Printer.FontSize = 12
            XFont = New System.Drawing.Font("標楷體", 12)
            Xsz = g.MeasureString(OURTEL + OURFAX + OUREMAIL, XFont)
            Printer.FontBold = False
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURTEL)
                ' The free width (10773 minus the joined width) is split into thirds. Fax starts
                ' one third-gap after the telephone text, and e-mail starts two gaps after
                ' telephone plus fax. Example: a joined width of 6000 gives a gap of 1591; with a
                ' telephone width of 2000, fax starts at 567 + 2000 + 1591 = 4158.
                Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURFAX)
                ' Measuring OURTEL + OURFAX together gives the combined run width the e-mail text
                ' has to follow.
                Printer.CurrentX = 567 + g.MeasureString(OURTEL + OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OUREMAIL)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                Printer.FontSize = 11
                XFont = New System.Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString(OURTEL + OURFAX + OUREMAIL, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURTEL)
                    Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURFAX)
                    Printer.CurrentX = 567 + g.MeasureString(OURTEL + OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Xsz = g.MeasureString(OURTEL + OURFAX + OUREMAIL, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURTEL)
                        Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURFAX)
                        Printer.CurrentX = 567 + g.MeasureString(OURTEL + OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New System.Drawing.Font("標楷體", 9)
                        Xsz = g.MeasureString(OURTEL + OURFAX + OUREMAIL, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURTEL)
                            Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURFAX)
                            Printer.CurrentX = 567 + g.MeasureString(OURTEL + OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' Extra 150 of space between the contact row and the title. The "1"/"2" layout uses
            ' 100 here.
            CY = CY + 150
            PAGEREST = PAGEREST - 150
            PIQTTLE = "詢 價 單"
            XFont = New System.Drawing.Font("標楷體", 17)
            Printer.FontName = "標楷體"
            Printer.FontSize = 17
            ' The title is tried only at size 17. If it is too wide, neither the title nor its
            ' underline is printed and the cursor does not move.
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width) * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height) * 15
                CY = 10 + CY + g.MeasureString(PIQTTLE, XFont).Height * 15
                ' After CY has moved below the title, CurrentX is reset to the title's left edge
                ' so the underline can be measured from it.
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width) * 15) / 2
                Printer.CurrentY = CY
                ' The underline starts 80 before the title and ends 80 past it (CX - 80 to CX +
                ' width + 160).
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width) * 15 + 160
                ' The thick pen is set only for the underline and reset to 1 below, so later rules
                ' are drawn thin.
                Printer.DrawWidth = 6
                Printer.Line(CX, CY, TX, CY)
                PAGEREST = PAGEREST - 12
                CY = 12 + CY
                Printer.DrawWidth = 1
            End If
            ' LINH is the fixed row height for the size-10 text rows that follow. These rows are
            ' not measured, so long text is not shrunk or wrapped.
            LINH = 300
            Printer.FontBold = False
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            ' The number sits at x 400 and the date at x 8000 on the same CY, so both print on one
            ' row.
            Printer.Print("詢價單號碼:  " & ExpTableStru.PINO)
            Printer.CurrentX = 8000
            Printer.CurrentY = CY
            ' In a custom .NET format, "/" is replaced by the current culture's date separator, so
            ' the printed separator can differ from a slash.
            Printer.Print("詢價日期:  " & DateTime.Now.ToString("yyyy/MM/dd"))
            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
            ' The rule is drawn at the CY just below the number and date row, then another 100 of
            ' space is added before the next content.
            Printer.Line(400, CY, FldPnt8, CY)
            PAGEREST = PAGEREST - 100
            CY = CY + 100
            Printer.FontBold = False
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            ' The recipient label prints at x 400 and the three text-box values print at x 800 on
            ' consecutive LINH rows, so each value lines up under the first.
            Printer.Print("致:")
            Printer.CurrentX = 800
            Printer.CurrentY = CY
            Printer.Print(Text61.Text)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = 800
            Printer.CurrentY = CY
            Printer.Print(Text62.Text)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            Printer.CurrentX = 800
            Printer.CurrentY = CY
            ' CY is not advanced after this last recipient row, so it still points at the top of
            ' that row when EnqTitle returns.
            Printer.Print(Text63.Text)
        End If

        ' Same company-name shrink sequence as the "0" layout, but with no address or contact
        ' rows, and only 100 of space before the title.
        If MTIT = "1" Or MTIT = "2" Then
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = New System.Drawing.Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New System.Drawing.Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New System.Drawing.Font("標楷體", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New System.Drawing.Font("標楷體", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If

            CY = CY + 100
            PAGEREST = PAGEREST - 100
            PIQTTLE = "詢 價 單"
            XFont = New System.Drawing.Font("標楷體", 17)
            Printer.FontName = "標楷體"
            Printer.FontSize = 17
            If g.MeasureString(PIQTTLE, XFont).Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width) * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (g.MeasureString(PIQTTLE, XFont).Height) * 15
                CY = 10 + CY + g.MeasureString(PIQTTLE, XFont).Height * 15
                Printer.CurrentX = 567 + (10773 - (g.MeasureString(PIQTTLE, XFont).Width) * 15) / 2
                Printer.CurrentY = CY
                ' Same underline geometry as the "0" layout, except CY advances by 8 instead of 12
                ' afterwards, and the pen is reset before the cursor moves.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width) * 15 + 160
                Printer.DrawWidth = 6
                Printer.Line(CX, CY, TX, CY)
                Printer.DrawWidth = 1
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            LINH = 300
            Printer.FontBold = False
            Printer.FontName = "標楷體"
            Printer.FontSize = 10
            Printer.CurrentX = 400
            Printer.CurrentY = CY
            Printer.Print("詢價單號碼:  " & ExpTableStru.PINO)
            Printer.CurrentX = 8000
            Printer.CurrentY = CY
            Printer.Print("詢價日期:  " & DateTime.Now.ToString("yyyy/MM/dd"))
            PAGEREST = PAGEREST - LINH - 20
            CY = CY + LINH + 20
            ' This layout ends after the rule and its 100 gap, with no recipient block, leaving CY
            ' at the start of the space that follows.
            Printer.Line(400, CY, FldPnt8, CY)
            PAGEREST = PAGEREST - 100
            CY = CY + 100

            If MTIT = "2" Then
            End If

        End If

    End Sub
End Class
