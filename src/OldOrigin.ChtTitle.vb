' Prints the heading block of a page onto the shared Printer object, with the layout chosen by
' MTIT. With "0" it prints the company name, address, a contact line and an underlined fixed
' title. With "1" or "2" it prints the company name, a different underlined title and the order
' number, and "2" also adds a double rule. Each text line is fitted into a band 10773 wide that
' starts at x 567: g measures the text at falling font sizes and the first size that fits is used.
' CY (vertical cursor) and PAGEREST (space left on the page) are shared fields, so callers set
' them before the call and continue the page from them afterwards.
Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

    Public Sub ChtTitle()

        ' Branch for MTIT "0". Any MTIT value other than "0", "1" or "2" prints nothing and leaves
        ' CY and PAGEREST unchanged.
        If MTIT = "0" Then
            XFont = New Font("標楷體", 20)
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            ' The measured width is multiplied by 15 to bring it into the printer's coordinate
            ' units before it is compared with the band width. If the name does not fit at 20,
            ' sizes 18, 16 and then 14 are tried. If it still does not fit at 14, OURCO is not
            ' printed and CY and PAGEREST stay as they were.
            If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                ' Centres the text in the band by placing it at 567 plus half the unused width.
                ' For example, a measured width of 300 gives 4500, so (10773 − 4500) / 2 = 3136.5
                ' and CurrentX is 3703.5.
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                ' PAGEREST shrinks and CY grows by the same amount, a 10-unit gap plus the scaled
                ' line height, so the two stay in step for the caller's page-break checks.
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            Else
                ' Second try of the cascade. XFont is rebuilt at the smaller size so the next
                ' measurement matches what the printer will use.
                XFont = New Font("標楷體", 18)
                Printer.FontSize = 18
                If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                    Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                Else
                    XFont = New Font("標楷體", 16)
                    Printer.FontSize = 16
                    If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                        Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                        Printer.CurrentY = CY
                        Printer.FontSize = 16
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                    Else
                        XFont = New Font("標楷體", 14)
                        Printer.FontSize = 14
                        If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                            Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                            Printer.CurrentY = CY
                            Printer.FontSize = 14
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' The address line uses the same shrink-to-fit cascade, here from 14 down to 11. It is
            ' also centred, and it is skipped entirely if it does not fit at 11.
            XFont = New Font("TIMES NEW ROMAN", 14)
            Printer.FontSize = 14
            If ((g.MeasureString(OURADD1, XFont).Width) * 15) <= 10773 Then
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURADD1, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.FontSize = 14
                Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 13)
                Printer.FontSize = 13
                If ((g.MeasureString(OURADD1, XFont).Width) * 15) <= 10773 Then
                    Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURADD1, XFont).Width) * 15)) / 2)
                    Printer.CurrentY = CY
                    Printer.FontSize = 13
                    Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
                Else
                    XFont = New Font("TIMES NEW ROMAN", 12)
                    Printer.FontSize = 12
                    If ((g.MeasureString(OURADD1, XFont).Width) * 15) <= 10773 Then
                        Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURADD1, XFont).Width) * 15)) / 2)
                        Printer.CurrentY = CY
                        Printer.FontSize = 12
                        Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 11)
                        Printer.FontSize = 11
                        If ((g.MeasureString(OURADD1, XFont).Width) * 15) <= 10773 Then
                            Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURADD1, XFont).Width) * 15)) / 2)
                            Printer.CurrentY = CY
                            Printer.FontSize = 11
                            Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURADD1, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURADD1, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' The contact line starts at 12 and goes down to 9. The printer font name is switched
            ' back explicitly, because the company name above left it set to the other face.
            XFont = New Font("TIMES NEW ROMAN", 12)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = 12
            Printer.FontBold = False
            ' Telephone, fax and e-mail are measured together as one string, so all three must fit
            ' on one row at the same size.
            If ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15) <= 10773 Then
                Printer.CurrentX = 567
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURTEL)
                ' The space left over is split into three equal gaps, and fax starts one gap after
                ' the end of the telephone text. For example, a combined width of 9000 leaves
                ' 1773, so each gap is 591. A telephone width of 2000 then puts fax at 567 + 2000
                ' + 591 = 3158.
                Printer.CurrentX = 567 + ((g.MeasureString(OURTEL, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3)
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURFAX)
                ' E-mail starts after the combined width of telephone and fax plus two gaps. The
                ' third gap stays as right-hand slack after the e-mail text.
                Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3) * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OUREMAIL)
                ' The row height is taken from OURTEL alone, so all three pieces advance CY as one
                ' line.
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
            Else
                XFont = New Font("TIMES NEW ROMAN", 11)
                Printer.FontSize = 11
                If ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15) <= 10773 Then
                    Printer.CurrentX = 567
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURTEL)
                    Printer.CurrentX = 567 + ((g.MeasureString(OURTEL, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3)
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURFAX)
                    Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3) * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                Else
                    ' At sizes 10 and 9, Printer.FontSize is assigned only inside the branch where
                    ' the text fits.
                    XFont = New Font("TIMES NEW ROMAN", 10)
                    If ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15) <= 10773 Then
                        Printer.CurrentX = 567
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURTEL)
                        Printer.CurrentX = 567 + ((g.MeasureString(OURTEL, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3)
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURFAX)
                        Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3) * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9)
                        If ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15) <= 10773 Then
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURTEL)
                            Printer.CurrentX = 567 + ((g.MeasureString(OURTEL, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3)
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURFAX)
                            Printer.CurrentX = 567 + ((g.MeasureString(OURTEL & OURFAX, XFont).Width) * 15) + ((10773 - ((g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont).Width) * 15)) / 3) * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURTEL, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURTEL, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' Adds a fixed 150-unit space between the contact line and the title.
            CY += 150
            PAGEREST -= 150
            PIQTTLE = "S/O 明 細 表"
            XFont = New Font("標楷體", 17)
            Printer.FontName = "標楷體"
            ' The title is printed only if it fits at 17. No smaller size is tried, and if it does
            ' not fit, neither the title nor its underline is drawn.
            If ((g.MeasureString(PIQTTLE, XFont).Width) * 15) <= 10773 Then
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(PIQTTLE, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                ' CY advances by the height of the fixed sample text "採購", not by the title's
                ' height, while PAGEREST uses the title's height. The two can therefore move by
                ' slightly different amounts here.
                CY = 10 + CY + g.MeasureString("採購", XFont).Height * 15
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(PIQTTLE, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                ' The underline runs from 80 units left of the title start to the title's right
                ' edge, because TX = (start − 80) + width + 80 = start + width. The following
                ' 8-unit step matches DrawWidth so later text clears the line.
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width) * 15 + 80
                Printer.Line(CX, CY, TX, CY)
                PAGEREST -= 8
                CY = 8 + CY
            End If
            ' LINH is assigned only in this branch. The MTIT "2" branch below reads it without
            ' setting it, so it relies on whatever value LINH already holds.
            LINH = 300
        End If
        ' "1" and "2" share the company name, title and order-number line; only "2" adds the
        ' double rule after them.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("標楷體", 20)
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            ' Same 20-to-14 cascade for the company name as above. If it does not fit at 14, the
            ' name is omitted and the spacing that follows still applies.
            If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
            Else
                XFont = New Font("標楷體", 18)
                If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                    Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                    CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                Else
                    XFont = New Font("標楷體", 16)
                    If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                        Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                        Printer.CurrentY = CY
                        Printer.FontSize = 16
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                        CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                    Else
                        XFont = New Font("標楷體", 14)
                        If ((g.MeasureString(OURCO, XFont).Width) * 15) <= 10773 Then
                            Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(OURCO, XFont).Width) * 15)) / 2)
                            Printer.CurrentY = CY
                            Printer.FontSize = 14
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(OURCO, XFont).Height * 15
                            CY = 10 + CY + g.MeasureString(OURCO, XFont).Height * 15
                        End If
                    End If
                End If
            End If
            ' Uses a 100-unit gap before the title here, where the "0" layout uses 150.
            CY += 100
            PAGEREST -= 100
            PIQTTLE = "採 購 訂 單"
            XFont = New Font("標楷體", 17)
            If ((g.MeasureString(PIQTTLE, XFont).Width) * 15) <= 10773 Then
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(PIQTTLE, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height * 15
                CY = 10 + CY + g.MeasureString("採購", XFont).Height * 15
                Printer.CurrentX = 567 + ((10773 - ((g.MeasureString(PIQTTLE, XFont).Width) * 15)) / 2)
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + (g.MeasureString(PIQTTLE, XFont).Width) * 15 + 80
                Printer.Line(CX, CY, TX, CY)
                PAGEREST -= 8
                CY = 8 + CY
            End If
            ' This extra 100-unit gap is applied whether or not the title was printed.
            PAGEREST -= 100
            CY += 100
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            ' The order number is indented 400 from FldPnt1 at the current CY. CY is not advanced
            ' after it for MTIT "1", so whatever the caller prints next starts from this same row
            ' position unless the caller moves CY.
            Printer.CurrentX = FldPnt1 + 400
            Printer.CurrentY = CY
            Printer.Print("訂單號碼:  " & PPINO)
            If MTIT = "2" Then
                ' For "2", CY first moves one LINH below the order number. Two rules 20 units
                ' apart are then drawn across the width from FldPnt1 to FldPnt8 as a double line,
                ' and a further 100 units of space follow.
                PAGEREST -= LINH
                CY += LINH
                Printer.DrawWidth = 3
                Printer.Line(FldPnt1, CY + 10, FldPnt8, CY + 10)
                Printer.Line(FldPnt1, CY + 30, FldPnt8, CY + 30)
                PAGEREST -= 100
                CY += 100
            End If
        End If
    End Sub
End Class
