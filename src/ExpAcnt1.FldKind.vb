' Prints one row type of a ruled printed statement on the shared Printer object, chosen by the
' string MTIT. "1" prints an item detail row, "1-0" prints a subtotal row, "2" prints a block of
' amount rows, and "3" prints the closing total box. Every branch reads and advances the shared
' cursor CY and the remaining page space PAGEREST, and reads column positions (FldPnt*, FldChr*,
' FldLen*) and font size FONTSZ that the caller must set first. Values come from the open
' recordsets Rs4 (item rows) and Rs5 (header currency), plus amount strings the caller computes
' beforehand.
Imports System.Drawing.Printing
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' MTIT is tested with separate If blocks rather than ElseIf, but the four values are distinct,
    ''' so at most one block runs per call. An unrecognised MTIT prints nothing and leaves CY
    ''' unchanged.
    ''' </summary>
    Sub FldKind()
        ''''''BY KIND''''''
        If MTIT = "1" Then '若為同款
            ' The current position is set before drawing, and XFont is kept in step with
            ' Printer.FontName, because later right-alignment measures text with XFont through
            ' g.MeasureString.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' Outer borders at FldPnt1 and FldPnt9 are drawn at width 4 and the inner column
            ' separators at width 2, so the table frame stands out from the grid.
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            ' The currency columns FLD7 and FLD9 are filled only while Rect is 2. Rect then
            ' becomes 3, so every later call takes the Else branch and leaves both currency
            ' columns blank, unless the caller resets Rect.
            If Rect = 2 Then
                FLD1 = MSNM
                FLD2 = PKPI
                ' For CaseType "RT" the sequence number comes from CSREC, otherwise from SRCN.
                ' "###0" with a trailing period turns 12 into "12.".
                If CaseType = "RT" Then
                    FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") & "."
                Else
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") & "."
                End If
                ' Text56 chooses which number column prints in FLD4: "2" gives OURNBR, "3" gives
                ' PINBR, "4" gives FCTYNBR, and anything else, including blank, falls back to NBR.
                If Trim(Text56.Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value
                Else
                    If Trim(Text56.Text) = "3" Then
                        FLD4 = Rs4.Fields("PINBR").Value
                    Else
                        If Trim(Text56.Text) = "4" Then
                            FLD4 = Rs4.Fields("FCTYNBR").Value
                        Else
                            FLD4 = Rs4.Fields("NBR").Value
                        End If
                    End If
                End If
                FLD5 = Rs4.Fields("PSHQTY").Value
                FLD6 = Rs4.Fields("UNIT").Value
                FLD7 = "NT$"
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                ' A blank CSTDLR falls back to the local currency held in LocUseDolr.
                If Trim(Rs4.Fields("CSTDLR").Value) <> "" Then
                    FLD9 = Rs4.Fields("CSTDLR").Value
                Else
                    FLD9 = LocUseDolr
                End If
                ' The line amount is cost times shipped quantity, rounded to one decimal and then
                ' regrouped. For example, CST 1.25 and PSHQTY 1000 give "1250.0", which becomes
                ' "1,250.0".
                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                FLD10 = Format(NISAM, "###,###,##0.0")
                FLD11 = ""
                ' "####" prints MoreRec without padding.
                FLD12 = Format(MoreRec, "####")
                Rect = Rect + 1
            Else
                ' Same fields as the Rect = 2 branch, except that FLD7 and FLD9 are left empty.
                FLD1 = MSNM
                FLD2 = PKPI
                If CaseType = "RT" Then
                    FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") & "."
                Else
                    FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") & "."
                End If
                If Trim(Text56.Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value
                Else
                    If Trim(Text56.Text) = "3" Then
                        FLD4 = Rs4.Fields("PINBR").Value
                    Else
                        If Trim(Text56.Text) = "4" Then
                            FLD4 = Rs4.Fields("FCTYNBR").Value
                        Else
                            FLD4 = Rs4.Fields("NBR").Value
                        End If
                    End If
                End If
                FLD5 = Rs4.Fields("PSHQTY").Value
                FLD6 = Rs4.Fields("UNIT").Value
                FLD7 = ""
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                FLD9 = ""
                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                FLD10 = Format(NISAM, "###,###,##0.0")
                FLD11 = ""
                FLD12 = Format(MoreRec, "####")
            End If
            ' FLD1 is printed in the 標楷體 font (a CJK typeface) and the remaining fields in Times
            ' New Roman. XFont is rebuilt at each switch so that measurements match the font
            ' actually printed.
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            ' Right-aligns FLD3 so it ends at FldChr3 + FldLen3. The measured width is scaled by
            ' 15 into Printer units. For example, with FldChr3 1000, FldLen3 600 and a width of
            ' 20, printing starts at 1000 + 600 − 300 = 1300.
            Printer.CurrentX = FldChr3 + FldLen3 - (g.MeasureString(FLD3, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            ' FLD4 is left-aligned at FldChr4. Only the numeric columns 3, 5, 8 and 10 use the
            ' right-alignment formula.
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15)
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
            Printer.CurrentX = FldChr8 + FldLen8 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)
            Printer.CurrentX = FldChr10 + FldLen10 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)
            Printer.CurrentX = FldChr12
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)
            ' Each printed row consumes LINH (250) from the remaining page space and moves the
            ' cursor down by the same amount, so the caller can check PAGEREST before the next
            ' row.
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
        End If
        ' The subtotal row uses the same ruled grid as a detail row. Only FLD1, FLD2, FLD9 and
        ' FLD10 carry values; FLD2 takes the package number from ExpTableStru.
        If MTIT = "1-0" Then '若為同款
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
            Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
            Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
            Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
            Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
            Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            FLD1 = MSNM
            FLD2 = ExpTableStru.PKNO
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            ' The currency column reads CSTDLR from the current Rs4 row, so Rs4 must still be
            ' positioned on a valid record when this row prints.
            If Trim(Rs4.Fields("CSTDLR").Value) <> "" Then
                FLD9 = Rs4.Fields("CSTDLR").Value
            Else
                FLD9 = LocUseDolr
            End If
            ' CSAMT is printed exactly as the caller formatted it. Right-alignment below measures
            ' this string directly.
            FLD10 = CSAMT
            FLD11 = ""
            FLD12 = ""
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            Printer.CurrentX = FldChr3 + FldLen3 - (g.MeasureString(FLD3, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            Printer.CurrentX = FldChr5 + FldLen5 - (g.MeasureString(FLD5, XFont).Width * 15)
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
            Printer.CurrentX = FldChr8 + FldLen8 - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)
            Printer.CurrentX = FldChr10 + FldLen10 - (g.MeasureString(FLD10, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD10)
            Printer.CurrentX = FldChr11
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD11)
            Printer.CurrentX = FldChr12
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD12)
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
        End If
        ' The block replaces the column grid with three wide cells per row. Dividers sit at 1.2/3
        ' and 2.2/3 of the span FldPnt8 − FldPnt1, and the last cell ends at FldPnt8.
        If MTIT = "2" Then '>> BY ALQOUT
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            ' The divider positions are computed from the span width alone, without adding
            ' FldPnt1. For example, FldPnt1 300 and FldPnt8 9300 give 9000 / 3 = 3000, so the
            ' dividers fall at 3600 and 6600.
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' Each label is indented by the measured width of " + " so that the "+" and "−" labels
            ' line up down the block.
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print("   出貨金額")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' Each amount is right-aligned to end 50 units short of the divider on its right,
            ' using the Times New Roman measurement of that exact string.
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(CSAMT, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSAMT)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' The first row pairs the shipment amount with the discount. CDCNT is inserted as the
            ' percentage inside the brackets.
            Printer.Print(" - 折扣[" & CDCNT & "%]")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CSDNTAM, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSDNTAM)
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            ' The second row pairs tax at CTXPT percent with the amount already paid. The +
            ' operator concatenates here, so CTXPT must already be a string.
            Printer.Print(" + 應稅[" + CTXPT + "%]")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(CTAXA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CTAXA)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - 已付貨款")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CPPAYA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CPPAYA)
            ' A third cell showing the prepayment balance CAVRS is added only when NAVRS is
            ' positive. Otherwise the cell between the second divider and FldPnt8 stays empty.
            If NAVRS > 0 Then
                XFont = New Drawing.Font("標楷體", (FONTSZ))
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 2.2) + (g.MeasureString(" ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" 預付款餘額")
                XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8 - (g.MeasureString(CAVRS, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CAVRS)
            End If
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            ' The third row prints caller-supplied labels MOURA and MINRA with their amounts COUAA
            ' and CINAA.
            Printer.Print(" + " & MOURA)
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(COUAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(COUAA)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - " & MINRA)
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CINAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CINAA)
            ' The payable total CBEPAY is printed on this row only when both MINAB and MOUAB are
            ' zero. Otherwise it moves to the fourth row below, so it appears exactly once.
            If MINAB = 0 And MOUAB = 0 Then
                XFont = New Drawing.Font("標楷體", (FONTSZ))
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The label is right-aligned to end 50 units before FldPnt8, and CBEPAY is
                ' right-aligned to end 50 units before FldPnt9. The label and value therefore
                ' share the last column boundary.
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")
                XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)
            End If
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
            ' The optional fourth row carries the second pair of labels, MOURB and MINRB, and the
            ' payable total.
            If MINAB <> 0 Or MOUAB <> 0 Then
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.FontBold = False
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
                Printer.DrawWidth = 2
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
                Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                XFont = New Drawing.Font("標楷體", (FONTSZ))
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.Print(" + " & MOURB)
                XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 - (g.MeasureString(COUAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(COUAB)
                XFont = New Drawing.Font("標楷體", (FONTSZ))
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) + (g.MeasureString(" - ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - " & MINRB)
                XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 - (g.MeasureString(CINAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CINAB)
                XFont = New Drawing.Font("標楷體", (FONTSZ))
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")
                XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)
                PAGEREST = PAGEREST - LINH '2000 應保留兩行
                CY = CY + LINH
            End If
            ' When MFT is "Y", a horizontal line is drawn at CY to close the box. Otherwise a
            ' blank row's height is skipped without a line, leaving the box open for whatever
            ' prints next.
            If MFT <> "Y" Then
                PAGEREST = PAGEREST - LINH '2000 應保留兩行
                CY = CY + LINH
            Else
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY, FldPnt9, CY)
            End If
        End If
        ' The total box first steps back one row, using whatever LINH the previous call left, and
        ' restores that space to PAGEREST. Its top border is therefore drawn over the last row
        ' space already counted.
        If MTIT = "3" Then
            PAGEREST = PAGEREST + LINH '2000 應保留兩行
            CY = CY - LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            ' The full-width top border is drawn at width 4, and DrawWidth stays at 4 for every
            ' line drawn later in this block.
            Printer.Line(FldPnt1, CY, FldPnt9, CY)
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldChr1 + (g.MeasureString(" + ", XFont).Width * 15)
            ' Text in this box sits 150 below CY instead of 10, which pushes it lower in the row
            ' than in the other row types.
            Printer.CurrentY = CY + 150
            Printer.Print("發票總淨額")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' Positions here are fifths of FldPnt9 − FldPnt1. The net total ends 50 before 1.5
            ' fifths, the tax label starts at 1.8 fifths, and the tax amount ends 50 before 3
            ' fifths.
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.5 - (g.MeasureString(CTNETA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTNETA)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.8
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print("  應  稅")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 3 - (g.MeasureString(CTXAMT, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTXAMT)
            XFont = New Drawing.Font("標楷體", (FONTSZ))
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The batch payable label is right-aligned to end exactly at FldPnt8. The currency
            ' code then starts at FldPnt8 and the amount ends 50 before FldPnt9.
            Printer.CurrentX = FldPnt8 - (g.MeasureString(" 此批應付款總額 ... ", XFont).Width * 15)
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print(" 此批應付款總額 ... ")
            XFont = New Drawing.Font("TIMES NEW ROMAN", (FONTSZ))
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt8
            Printer.CurrentY = CY + 150
            ' The currency comes from the header recordset Rs5 (CDLR), falling back to LocUseDolr
            ' when it is blank.
            If Trim(Rs5.Fields("CDLR").Value) <> "" Then
                Printer.Print(Rs5.Fields("CDLR").Value)
            Else
                Printer.Print(LocUseDolr)
            End If
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt9 - (g.MeasureString(CTBEPAY, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTBEPAY)
            ' This block advances two rows in total: one for the text and one for the extended
            ' side borders.
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            ' A short rule from FldPnt8 to FldPnt9, 170 below the new CY, underlines the payable
            ' amount column.
            Printer.Line(FldPnt8, CY + 170, FldPnt9, CY + 170)
            PAGEREST = PAGEREST - LINH '2000 應保留兩行
            CY = CY + LINH
            ' The bottom border closes the total box at the final CY. Two LINH have been charged
            ' to PAGEREST here, after one was credited back at the start of this block.
            Printer.Line(FldPnt1, CY, FldPnt9, CY)
        End If
    End Sub
End Class
