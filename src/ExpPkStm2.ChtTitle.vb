' Prints the header block of a form onto a VB6-compatible Printer, with the layout chosen by MTIT.
' Layout "0" prints the company name, address, a contact line and a shipping-notice title. Layouts
' "1" and "2" print the company name, a purchase-order title and the order number, and "2" adds a
' double rule. Each line is measured with g against a font from NewXFont, and a line wider than
' the 10773-unit band is tried at smaller sizes until it fits or the sizes run out. Every printed
' line moves the shared cursor CY down and takes the same amount off PAGEREST, so both must hold
' the page position before ChtTitle is called.
Partial Public Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Output device for every drawing call. Positions go through its CurrentX/CurrentY, and its
    ''' font size is set separately from XFont, which only drives measurement.
    ''' </summary>
    Dim Printer As New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
    ''' <summary>
    ''' Font used only for measuring. It is replaced through NewXFont, which disposes the previous
    ''' instance, so NewXFont's result must always be assigned here.
    ''' </summary>
    Dim XFont As Font
    ''' <summary>
    ''' Last measured size. Its values are multiplied by 15 before being compared with or added to
    ''' printer coordinates.
    ''' </summary>
    Dim Xsz As SizeF
    ''' <summary>
    ''' Graphics surface used for every MeasureString call. It is read but never assigned here, so
    ''' it must be set before ChtTitle runs.
    ''' </summary>
    Dim g As Graphics

    ''' <summary>
    ''' Right end of the title underline, computed next to CX.
    ''' </summary>
    Dim TX
    ''' <summary>
    ''' Vertical step taken before the double rule in layout "2". ChtTitle sets it to 300 only in
    ''' layout "0".
    ''' </summary>
    Dim LINH As Single
    ''' <summary>
    ''' Title text for the current layout, measured and centered like the other lines.
    ''' </summary>
    Dim PIQTTLE
    ''' <summary>
    ''' Right end of the double rule in layout "2", which starts at FldPnt1.
    ''' </summary>
    Dim FldPnt8
    ''' <summary>
    ''' Order number printed after the label in layouts "1" and "2".
    ''' </summary>
    Dim PPINO As String

    ''' <summary>
    ''' Draws the header starting at the current CY and leaves CY below it. The layouts are tested
    ''' on MTIT. Any other value prints nothing and leaves CY and PAGEREST untouched.
    ''' </summary>
    Sub ChtTitle()
        ' Layout "0" tries the company name at 20, 18, 14, then 12 points.
        If MTIT = "0" Then
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = NewXFont(20)
            ' Centering example: a name measuring 400 becomes 6000 units, so CurrentX = 567 +
            ' (10773 - 6000) / 2 = 2953.5, which centers it in the band from 567 to 11340.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                ' CY moves down by the text height plus 10, and PAGEREST drops by the same amount,
                ' keeping the two in step.
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = NewXFont(18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = NewXFont(14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                        Printer.FontSize = 14
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                    Else
                        ' Last attempt. If the name is still too wide at 12 points, nothing is
                        ' printed and CY does not move.
                        XFont = NewXFont(12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                            Printer.FontSize = 12
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' The address line tries 14, 13, 12 and 11 points with the same centering, and prints
            ' nothing when even 11 is too wide.
            XFont = NewXFont(14)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                Printer.FontSize = 14
                Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
            Else
                Printer.FontSize = 13
                XFont = NewXFont(13)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                    Printer.FontSize = 13
                    Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                Else
                    Printer.FontSize = 12
                    XFont = NewXFont(12)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                        Printer.FontSize = 12
                        Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                    Else
                        Printer.FontSize = 11
                        XFont = NewXFont(11)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                            Printer.FontSize = 11
                            Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If

            ' Telephone, fax and e-mail share one line and are measured together, so the whole
            ' line is judged against the width.
            Printer.FontSize = 12
            XFont = NewXFont(12)
            Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
            Printer.FontBold = False
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 : Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURTEL)
                ' The spare width is split into three equal gaps. With a combined width of 9000,
                ' the spare 1773 gives 591 before fax, 591 before e-mail and 591 left at the right
                ' edge. Fax starts after tel's own measured width plus one gap.
                Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 : Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURFAX)
                ' E-mail starts after tel and fax measured together plus two gaps, which keeps the
                ' gaps equal.
                Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2 : Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OUREMAIL)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
            Else
                Printer.FontSize = 11
                XFont = NewXFont(11)
                Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 : Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURTEL)
                    Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 : Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURFAX)
                    Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2 : Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = NewXFont(10)
                    Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 : Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURTEL)
                        Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURFAX)
                        Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                    Else
                        ' Smallest size for the contact line. If it still does not fit, the line
                        ' is dropped and CY stays put.
                        XFont = NewXFont(9)
                        Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 : Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURTEL)
                            Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURFAX)
                            Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If

            ' Extra 100 units of space before the title.
            PAGEREST = PAGEREST - 100
            CY = CY + 100
            PIQTTLE = "出 貨 通 知"
            XFont = NewXFont(17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' The title is tried only at 17 points. If it does not fit, neither the title nor its
            ' underline is printed.
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                ' The underline starts 80 units left of the title and ends at its right edge,
                ' since TX = CX + width + 80 equals the text start plus its width. DrawWidth 8
                ' sets the stroke.
                Printer.DrawWidth = 8 : CX = Printer.CurrentX - 80 : TX = CX + Xsz.Width * 15 + 80
                Printer.Line(CX, CY, TX, CY, -1, False, False)
                ' The underline takes 8 units of height.
                PAGEREST = PAGEREST - 8 : CY = 8 + CY
            End If
            ' Sets the step that layout "2" uses before its double rule. The "1"/"2" branch never
            ' sets it.
            LINH = 300
        End If

        ' Layouts "1" and "2" print the company name and purchase-order title only, with no
        ' address or contact line.
        If MTIT = "1" Or MTIT = "2" Then
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = NewXFont(20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = NewXFont(18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width * 15 <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = NewXFont(14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width * 15 <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                        Printer.FontSize = 14
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = NewXFont(12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width * 15 <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                            Printer.FontSize = 12
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If

            CY = CY + 100
            PAGEREST = PAGEREST - 100
            PIQTTLE = "採 購 訂 單"
            XFont = NewXFont(17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            If Xsz.Width * 15 <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - Xsz.Height * 15 : CY = 10 + CY + Xsz.Height * 15
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2 : Printer.CurrentY = CY
                Printer.DrawWidth = 8 : CX = Printer.CurrentX - 80 : TX = CX + Xsz.Width * 15 + 80
                Printer.Line(CX, CY, TX, CY, -1, False, False)
                PAGEREST = PAGEREST - 8 : CY = 8 + CY
            End If
            ' Gap of 100 after the title, before the order number.
            PAGEREST = PAGEREST - 100
            CY = CY + 100
            XFont = NewXFont(11)
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            ' The order number sits 400 units right of FldPnt1 at the current CY. CY is not
            ' advanced after it, so in layout "1" CY is left at the top of this line.
            Printer.CurrentX = FldPnt1 + 400 : Printer.CurrentY = CY : Printer.Print("訂單號碼:  " + PPINO)
            ' Layout "2" steps down by LINH and draws two rules 20 units apart from FldPnt1 to
            ' FldPnt8, then leaves 100 units below them.
            If MTIT = "2" Then
                PAGEREST = PAGEREST - LINH : CY = CY + LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt1, CY + 10, FldPnt8, CY + 10, -1, False, False)
                Printer.Line(FldPnt1, CY + 30, FldPnt8, CY + 30, -1, False, False)
                PAGEREST = PAGEREST - 100 : CY = CY + 100
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a new font at the given point size in the printer's typeface, disposing the current
    ''' XFont first. The caller must store the result in XFont, or XFont keeps referring to a
    ''' disposed font.
    ''' </summary>
    Private Function NewXFont(ByVal size As Single) As Font
        ' Disposing here stops repeated size changes from piling up undisposed font objects.
        If XFont IsNot Nothing Then XFont.Dispose()
        Return New Font("標楷體", size)
    End Function

End Class
