' Prints one block of a payable statement on the compatibility Printer, and the mode string MTIT
' picks which block: "1" is a detail line from the current Rs4 record, "1-0" is a package summary
' line, "2" is the totals block and "3" is the closing grand-total box. Every mode draws at the
' form-level cursor CY, then advances it by the row height LINH and lowers PAGEREST by the same
' amount, so the two stay in step across repeated calls. Column rules come from the FldPnt fields,
' and text anchors come from FldChr and FldLen. Right-aligned text is measured through g with
' XFont, so XFont is switched to match the printer font before each measurement. Any other MTIT
' value draws nothing and leaves CY and PAGEREST unchanged.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports ADOX
Imports Microsoft.VisualBasic.Compatibility


Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before calling, callers set MTIT and the values that mode reads: Rs4 positioned on a record
    ''' for "1", and the C-prefixed amount strings for "2" and "3". The four mode blocks are
    ''' separate If tests, but MTIT can equal at most one of them.
    ''' </summary>
    Public Sub FldKind()
        ' Mode "1" prints one grid row of twelve fields taken from the current Rs4 record.
        If MTIT = "1" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            ' Every row here is 250 units tall, and each vertical rule spans CY to CY+LINH, so
            ' consecutive rows join into continuous column lines.
            LINH = 250
            ' XFont mirrors the printer font so that g.MeasureString widths match what is actually
            ' printed.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            ' The outer edges FldPnt1 and FldPnt9 are drawn at width 4 and the inner separators
            ' FldPnt2 to FldPnt8 at width 2, which makes the table border heavier than its
            ' dividers.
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
            ' Only the row on which Rect equals 2 gets the "NT$" marks in FLD7 and FLD9, and that
            ' branch then bumps Rect. Every following row sees 3 or more and takes the Else branch
            ' with blank currency columns. If Rect is never 2 on entry, no row shows the marks.
            If Rect = 2 Then
                FLD1 = MSNM
                FLD2 = PKPI
                ' The "###0" format always yields at least one digit, so SRCN 7 prints as "7." and
                ' 0 prints as "0.".
                FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") + "."
                ' The trimmed value of Text5(6) picks the number column for FLD4: "2" takes
                ' OURNBR, "3" takes PINBR and "4" takes FCTYNBR. Any other value, blank included,
                ' falls back to NBR.
                If Trim(Text5(6).Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value
                ElseIf Trim(Text5(6).Text) = "3" Then
                    FLD4 = Rs4.Fields("PINBR").Value
                ElseIf Trim(Text5(6).Text) = "4" Then
                    FLD4 = Rs4.Fields("FCTYNBR").Value
                Else
                    FLD4 = Rs4.Fields("NBR").Value
                End If
                ' "#######" has no required digit, so a zero quantity prints as an empty string
                ' and a fractional one is rounded to a whole number.
                FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                FLD6 = Rs4.Fields("UNIT").Value
                FLD7 = "NT$"
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                FLD9 = "NT$"
                ' The line amount is built from the raw field values, rounded to one decimal as
                ' text, then parsed back to Double and reformatted with group separators. For
                ' example, CST 12.345 × PSHQTY 100 gives "1234.5", which becomes "1,234.5".
                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                FLD10 = Format(CDbl(NISAM), "###,###,##0.0")
                FLD11 = ""
                ' MoreRec goes in the last column, and a value of 0 prints blank because the
                ' format has only optional digits.
                FLD12 = Format(MoreRec, "####")
                Rect = Rect + 1
            Else
                ' Same field mapping as the Rect = 2 branch, but the currency columns stay empty
                ' and Rect is not changed.
                FLD1 = MSNM
                FLD2 = PKPI
                FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") + "."
                If Trim(Text5(6).Text) = "2" Then
                    FLD4 = Rs4.Fields("OURNBR").Value
                ElseIf Trim(Text5(6).Text) = "3" Then
                    FLD4 = Rs4.Fields("PINBR").Value
                ElseIf Trim(Text5(6).Text) = "4" Then
                    FLD4 = Rs4.Fields("FCTYNBR").Value
                Else
                    FLD4 = Rs4.Fields("NBR").Value
                End If
                FLD5 = Format(Rs4.Fields("PSHQTY").Value, "#######")
                FLD6 = Rs4.Fields("UNIT").Value
                FLD7 = ""
                FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                FLD9 = ""
                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                FLD10 = Format(CDbl(NISAM), "###,###,##0.0")
                FLD11 = ""
                FLD12 = Format(MoreRec, "####")
            End If
            ' The previous XFont is disposed before being replaced. Only FLD1 is printed in 標楷體;
            ' the font switches back to Times New Roman right after, so the measured widths for
            ' the numeric fields use the font they print in.
            XFont.Dispose()
            XFont = New Font("標楷體", FONTSZ)
            Printer.CurrentX = FldChr1
            ' Text sits 10 units below the row's top edge so it clears the rule above.
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)
            XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            ' Fields 3, 5, 8 and 10 are right-aligned with X = column start + column length −
            ' measured width × 15. For example, FldChr3 2000, FldLen3 600 and a 24-wide string
            ' give 2000 + 600 − 360 = 2240, so the text ends at 2600. The other fields start at
            ' their FldChr position.
            Printer.CurrentX = (FldChr3 + FldLen3) - (g.MeasureString(FLD3, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            Printer.CurrentX = (FldChr5 + FldLen5) - (g.MeasureString(FLD5, XFont).Width * 15)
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
            Printer.CurrentX = (FldChr8 + FldLen8) - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)

            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)
            Printer.CurrentX = (FldChr10 + FldLen10) - (g.MeasureString(FLD10, XFont).Width * 15)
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
            ' Each mode-1 call consumes exactly one row of page space.
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        '-------------
        If MTIT = "1-0" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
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
            FLD9 = "NT$"
            FLD10 = CSAMT
            FLD11 = ""
            FLD12 = ""
            ' As in mode 1, only FLD1 uses 標楷體 and the rest revert to Times New Roman.
            XFont = New Font("標楷體", FONTSZ)
            Printer.CurrentX = FldChr1
            Printer.CurrentY = CY + 10
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD1)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.CurrentX = FldChr2
            Printer.CurrentY = CY + 10
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.Print(FLD2)
            Printer.CurrentX = (FldChr3 + FldLen3) - (g.MeasureString(FLD3, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD3)
            Printer.CurrentX = FldChr4
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD4)
            Printer.CurrentX = (FldChr5 + FldLen5) - (g.MeasureString(FLD5, XFont).Width * 15)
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
            Printer.CurrentX = (FldChr8 + FldLen8) - (g.MeasureString(FLD8, XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD8)
            Printer.CurrentX = FldChr9
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(FLD9)
            Printer.CurrentX = (FldChr10 + FldLen10) - (g.MeasureString(FLD10, XFont).Width * 15)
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
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
        End If
        '===============
        If MTIT = "2" Then
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.DrawWidth = 2
            ' The dividers sit at absolute X positions derived from the span FldPnt8 − FldPnt1,
            ' with FldPnt1 not added back. For example, with FldPnt1 300 and FldPnt8 9300 the span
            ' is 9000, giving dividers at 3600 and 6600.
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 1.2, CY, (FldPnt8 - FldPnt1) / 3 * 1.2, CY + LINH)
            Printer.Line((FldPnt8 - FldPnt1) / 3 * 2.2, CY, (FldPnt8 - FldPnt1) / 3 * 2.2, CY + LINH)
            Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The label starts one " + " width past the left border, and its leading spaces pad it
            ' where the other rows print a sign.
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print("   出貨金額")
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' Amounts in this block are right-aligned to end 50 units left of their divider: X =
            ' divider − width × 15 − 50.
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) - (g.MeasureString(CSAMT, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSAMT)
            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' Second-section labels start at the first divider plus the width of " - " plus 3.
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            ' CDCNT is the discount percentage text, and CSDNTAM, the amount printed next, is
            ' aligned against the second divider.
            Printer.Print(" - 折扣[" + CDCNT + "%]")
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 2.2) - (g.MeasureString(CSDNTAM, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CSDNTAM)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            ' The second row has the same grid and carries the taxable percentage CTXPT with
            ' CTAXA, then the amount already paid, CPPAYA.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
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
            '*******************************************
            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print(" + 應稅[" + CTXPT + "%]")
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) - (g.MeasureString(CTAXA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CTAXA)
            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - 已付貨款")

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 2.2) - (g.MeasureString(CPPAYA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CPPAYA)
            ' The third section shows the prepayment balance only when NAVRS is positive. CAVRS is
            ' aligned to end 50 units before FldPnt8, keeping it left of the last column.
            If NAVRS > 0 Then
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 2.2 + (g.MeasureString(" ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" 預付款餘額")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - (g.MeasureString(CAVRS, XFont).Width * 15)) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CAVRS)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            ' The third row pairs MOURA with COUAA and MINRA with CINAA.
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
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
            '------a01a02a03---------
            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 10
            Printer.Print(" + " + MOURA)

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) - (g.MeasureString(COUAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(COUAA)
            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
            Printer.CurrentY = CY + 10
            Printer.FontSize = FONTSZ
            Printer.Print(" - " + MINRA)

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 2.2) - (g.MeasureString(CINAA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 10
            Printer.Print(CINAA)
            ' When both MINAB and MOUAB are zero, no fourth row is printed, so the payable label
            ' and CBEPAY go on this row. Because this test and the one that opens the fourth row
            ' are exact opposites, the payable figure is printed exactly once.
            If MINAB = 0 And MOUAB = 0 Then
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                ' The label ends 50 units left of FldPnt8, and CBEPAY ends 50 units left of
                ' FldPnt9, inside the last column.
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)
            End If
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            ' The fourth row prints the B pair, MOURB with COUAB and MINRB with CINAB, and then
            ' carries the payable label and CBEPAY in place of the third row.
            If MINAB <> 0 Or MOUAB <> 0 Then
                'a01a02a03-----B------
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                LINH = 250
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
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
                '---------
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt1 + (g.MeasureString(" + ", XFont).Width * 15)
                Printer.CurrentY = CY + 10
                Printer.Print(" + " + MOURB)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 1.2) - (g.MeasureString(COUAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(COUAB)
                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = (FldPnt8 - FldPnt1) / 3 * 1.2 + (g.MeasureString(" - ", XFont).Width * 15) + 3
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print(" - " + MINRB)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = ((FldPnt8 - FldPnt1) / 3 * 2.2) - (g.MeasureString(CINAB, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CINAB)


                XFont = New Font("標楷體", FONTSZ)
                Printer.FontName = "標楷體"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt8 - (g.MeasureString("此單應付金額:", XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.FontSize = FONTSZ
                Printer.Print("此單應付金額:")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = FONTSZ
                Printer.CurrentX = FldPnt9 - (g.MeasureString(CBEPAY, XFont).Width * 15) - 50
                Printer.CurrentY = CY + 10
                Printer.Print(CBEPAY)
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH

            End If
            ' When MFT is not "Y", one empty row is skipped without drawing any rules. When it is
            ' "Y", a full-width rule closes the block at the current CY without advancing.
            If MFT <> "Y" Then
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                Printer.DrawWidth = 2
                Printer.Line(FldPnt1, CY, FldPnt9, CY)
            End If
        End If
        ' Mode "3" first steps back by the current LINH and gives that space back to PAGEREST, so
        ' the box begins one row higher. After a mode "2" call with MFT other than "Y", this lands
        ' on the empty row that call skipped. LINH is only reset to 250 after the step back, so
        ' the step uses whatever height the previous row left.
        If MTIT = "3" Then
            PAGEREST = PAGEREST + LINH
            CY = CY - LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            LINH = 250
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            Printer.DrawWidth = 4
            ' A thick top rule and thick side edges open the box. Its text sits 150 units down,
            ' lower than the usual 10, so it reaches into the second row, which has only side
            ' edges.
            Printer.Line(FldPnt1, CY, FldPnt9, CY)
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)

            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldChr1 + (g.MeasureString(" + ", XFont).Width * 15)
            Printer.CurrentY = CY + 150
            Printer.Print("發票總淨額")
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' Columns here are fractions of the full width FldPnt9 − FldPnt1. For example, a span
            ' of 10000 puts the net amount's right end 50 before 3000, the tax label at 3600 and
            ' the tax amount's right end 50 before 6000.
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.5 - (g.MeasureString(CTNETA, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTNETA)

            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 1.8
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print("  應  稅")

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = (FldPnt9 - FldPnt1) / 5 * 3 - (g.MeasureString(CTXAMT, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTXAMT)

            XFont = New Font("標楷體", FONTSZ)
            Printer.FontName = "標楷體"
            Printer.FontSize = FONTSZ
            ' The batch-total label is right-aligned to end at FldPnt8 with no 50-unit gap. Its
            ' width is measured from a string that begins with "= " rather than the text actually
            ' printed.
            Printer.CurrentX = FldPnt8 - (g.MeasureString("= 此批應付款總額 ... ", XFont).Width * 15)
            Printer.CurrentY = CY + 150
            Printer.FontSize = FONTSZ
            Printer.Print(" 此批應付款總額 ... ")
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            ' "NT$" starts exactly at FldPnt8, and CTBEPAY is right-aligned to end 50 units before
            ' FldPnt9, so both share the last column.
            Printer.CurrentX = FldPnt8
            Printer.CurrentY = CY + 150
            Printer.Print("NT$")
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.CurrentX = FldPnt9 - (g.MeasureString(CTBEPAY, XFont).Width * 15) - 50
            Printer.CurrentY = CY + 150
            Printer.Print(CTBEPAY)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH

            ' The second row of the box keeps the thick side edges and draws a short rule from
            ' FldPnt8 to FldPnt9 at CY+170, underlining the total amount.
            Printer.DrawWidth = 4
            Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
            Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH)
            Printer.Line(FldPnt8, CY + 170, FldPnt9, CY + 170)
            PAGEREST = PAGEREST - LINH
            CY = CY + LINH
            ' After the second advance, a full-width rule at the new CY closes the two-row box
            ' from below.
            Printer.Line(FldPnt1, CY, FldPnt9, CY)
        End If
    End Sub
End Class
