' Prints a manufacturing purchase order for the factory code in ExpTableStru.MFA. It first reads
' the factory's name, phone, fax, address and currency from Rs8. It then walks that factory's rows
' in Rs1 in a loop that measures every column at the current font size, shrinking the font by half
' a point until the page width leaves at least 20 units of padding on each side of each column. A
' second walk turns the widths into border and text positions and prints each row whose quantity
' is above zero, starting a new page when PAGEREST drops below the line height. EngTitle, ClmTle,
' FldKind and OdrP2 take no arguments and run only after these layout fields are set, with MTIT
' choosing what they print.
Imports System.Math
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ExpTableStru.MFA is read but never set here, so the caller must fill it before calling.
    ''' Nothing is printed unless Rs1 holds at least one row for that factory with BEODRQ above
    ''' zero.
    ''' </summary>
    Public Sub Odrp()
        '製造採購單
        Dim N As Double
        '自訂表頭-1
        ExpTableStru.MDLR = Trim(Text5(4).Text)
        Rs8.Requery()
        Rs8.Index = "CODE"
        Rs8.Seek(ExpTableStru.MFA)
        If Not Rs8.EOF Then
            ExpTableStru.CSTMNAME = Trim(Rs8.Fields("NAME").Value) & " TEL:" & Trim(Rs8.Fields("TEL1").Value) & " FAX:" & Trim(Rs8.Fields("FAX1").Value)
            ExpTableStru.MADDA = Trim(Rs8.Fields("ADD1").Value) & Trim(Rs8.Fields("ADD2").Value)
            ExpTableStru.MDLR = Rs8.Fields("SCSTDLR").Value
        Else
            ' When the factory code is not found, the name and address become 60 blanks and MDLR
            ' keeps the typed value.
            ExpTableStru.CSTMNAME = Space(60)
            ExpTableStru.MADDA = Space(60)
            ExpTableStru.MDLR = ExpTableStru.MDLR
        End If
        Rs1.Requery()
        Rs1.Index = "SFCTY"
        Rs1.Seek(ExpTableStru.MFA)
        If Not Rs1.EOF Then
            ' QtyAll0 stays "Y" unless some matching row has a positive BEODRQ. The printing stage
            ' below is skipped while it is "Y".
            QtyAll0 = "Y"
            FONTSZ = 11
            DifLen = 0
            ' Fitting loop. It exits only after a pass leaves DifLen of 15 or more with EaMLen of
            ' at least 20. Every other outcome either shrinks FONTSZ and resets DifLen to 0, or
            ' leaves DifLen under 14, so another pass runs with a smaller font.
            Do While DifLen < 15
                FldLen1 = 0
                FldLen2 = 0
                FldLen3 = 0
                FldLen4 = 0
                FldLen5 = 0
                FldLen6 = 0
                FldLen7 = 0
                FldLen8 = 0
                FldLen9 = 0
                FldChr1 = 0
                FldChr5 = 0
                FldChr7 = 0
                FldChr8 = 0
                ' Both branches give LENPCNT 1, so the font size does not change the scale factor.
                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = 1
                Else
                    LENPCNT = 1
                End If
                ' Each pass builds a new Font at the new size. The previous one is disposed first
                ' because Font holds a GDI handle.
                If XFont IsNot Nothing Then XFont.Dispose()
                XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' TAMT is reset on every pass, so only the total from the final, accepted font
                ' size survives the loop.
                TAMT = 0
                ' The previous pass left Rs1 at EOF, so the query is re-run and the cursor seeks
                ' back to the first row of this factory.
                Rs1.Requery()
                Rs1.Index = "SFCTY"
                Rs1.Seek(ExpTableStru.MFA)
                Do While Not Rs1.EOF
                    ' Seek lands on the first row with this SFCTY, and rows with equal keys sit
                    ' together in index order. The first row with a different code ends the group.
                    If Rs1.Fields("SFCTY").Value = ExpTableStru.MFA Then
                        If Rs1.Fields("BEODRQ").Value > 0 Then
                            QtyAll0 = "N"
                        End If
                        '表身第一筆檔名
                        Text6(1).Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * LENPCNT
                        If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                        ' The OptNbr choice decides which fields fill the two number columns.
                        ' Options 10 and 0 to 3 use at most column 2 and zero FldLen3. Options 4
                        ' to 9 measure a second field into FldLen3.
                        If OptNbr10.Checked = True Then FldLen2 = 0 : FldLen3 = 0
                        If OptNbr0.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            FldLen3 = 0
                        End If
                        If OptNbr1.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            FldLen3 = 0
                        End If
                        If OptNbr2.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            FldLen3 = 0
                        End If
                        If OptNbr3.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            FldLen3 = 0
                        End If
                        If OptNbr4.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                        End If
                        If OptNbr5.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            Text6(3).Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                        End If
                        If OptNbr6.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                        End If
                        If OptNbr7.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            Text6(3).Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                        End If
                        If OptNbr8.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                        End If
                        If OptNbr9.Checked = True Then
                            Text6(2).Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                            Text6(3).Text = g.MeasureString(Rs1.Fields("SFN").Value, XFont).Width * 15 * LENPCNT
                            If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                        End If
                        ' JMC rows carry 16 description fields, MATNME01 to MATNME16, and others
                        ' carry 10. Format(N, "0#") pads 1 to "01" to build the field name.
                        If CaseType = "JMC" Then
                            LineQty = 16
                        Else
                            LineQty = 10
                        End If
                        For N = 1 To LineQty
                            DESVAR1 = "MATNME" & Format(N, "0#")
                            ' A null description counts as width 0. FldLen4 ends as the widest
                            ' description line of any row.
                            If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                                Text6(4).Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                            Else
                                Text6(4).Text = 0
                            End If
                            If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                        Next N
                        BndLin = 0
                        ' The extra 30 widens the quantity column beyond the measured digits.
                        Text6(5).Text = g.MeasureString(Format(Rs1.Fields("BEODRQ").Value, "####0.0###"), XFont).Width * 15 * LENPCNT + 30
                        If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                        Text6(6).Text = g.MeasureString(Rs1.Fields("PUNIT").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                        ' The OptDci choice sets how many decimals the unit price shows: 0, 1, 3
                        ' or 4, with 2 as the default. The same rounded price times BEODRQ is
                        ' added to TAMT. For example, price 1.23456 with OptDci1 is shown as "1.2"
                        ' and adds 1.2 × quantity.
                        If OptDci0.Checked = True Then
                            Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "##########"), XFont).Width * 15 * LENPCNT
                            TAMT = TAMT + CDbl(Format(Rs1.Fields("SCST").Value, "#########0")) * Rs1.Fields("BEODRQ").Value
                        Else
                            If OptDci1.Checked = True Then
                                Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "#######0.0"), XFont).Width * 15 * LENPCNT
                                TAMT = TAMT + CDbl(Format(Rs1.Fields("SCST").Value, "#######0.0")) * Rs1.Fields("BEODRQ").Value
                            Else
                                If OptDci3.Checked = True Then
                                    Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "#####0.000"), XFont).Width * 15 * LENPCNT
                                    TAMT = TAMT + CDbl(Format(Rs1.Fields("SCST").Value, "#####0.000")) * Rs1.Fields("BEODRQ").Value
                                Else
                                    If OptDci4.Checked = True Then
                                        Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "####0.0000"), XFont).Width * 15 * LENPCNT
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("SCST").Value, "####0.0000")) * Rs1.Fields("BEODRQ").Value
                                    Else
                                        Text6(7).Text = g.MeasureString(Format(Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                                        TAMT = TAMT + CDbl(Format(Rs1.Fields("SCST").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value
                                    End If
                                End If
                            End If
                        End If
                        If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                        ' The amount column is always measured with two decimals, whatever OptDci
                        ' is selected.
                        Text6(8).Text = g.MeasureString(Format(Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                        If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                        Text6(9).Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15 * LENPCNT
                        If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                        ' The currency is written back to every matching Rs1 row on every pass, so
                        ' the stored SCSTDLR follows MDLR.
                        Rs1.Fields("SCSTDLR").Value = ExpTableStru.MDLR
                        Rs1.Update()
                        Rs1.MoveNext()
                    Else
                        ' MoveLast followed by MoveNext forces EOF, which stops the walk once the
                        ' factory's rows are done.
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop
                ' FldLen9, the currency text, is counted twice because it is printed before both
                ' the unit price and the amount. DifLen is the width left over out of 10773 after
                ' 18 more is reserved.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
                DifLen = 10773 - TtlWidth - 18
                If DifLen >= 14 Then
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        ' The spare width is split into left and right padding for 7 columns, or 6
                        ' when the third number column is absent. For example, TtlWidth 9000 gives
                        ' DifLen 1755, and with 7 columns EaMLen = Int(1755 / 14) = 125.
                        EaMLen = Int(DifLen / 7 / 2)
                    Else
                        EaMLen = Int(DifLen / 6 / 2)
                    End If
                    ' Padding under 20 rejects this font size. DifLen is set to 0 to force another
                    ' pass half a point smaller.
                    If EaMLen < 20 Then FONTSZ = FONTSZ - 0.5 : DifLen = 0 Else EaMLen = EaMLen
                Else
                    FONTSZ = FONTSZ - 0.5
                End If
            Loop
            If QtyAll0 = "N" Then

                ' FldPnt values are the x positions of the column border lines. FldChr values are
                ' where text starts, EaMLen past a border. For example, with EaMLen 100 and
                ' FldLen1 400: FldChr1 = 400, FldPnt2 = 900, FldChr2 = 1000.
                FldPnt1 = 300
                FldChr1 = FldPnt1 + EaMLen

                FldPnt2 = FldChr1 + FldLen1 + EaMLen
                FldChr2 = FldPnt2 + EaMLen

                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    FldPnt3 = FldChr2 + FldLen2 + EaMLen
                    FldChr3 = FldPnt3 + EaMLen
                    FldPnt4 = FldChr3 + FldLen3 + EaMLen
                Else
                    ' Without a third number column, FldPnt3 falls on FldPnt2. FldPnt4 then works
                    ' out to FldChr2 + FldLen2 + EaMLen, so the table collapses to six columns.
                    FldPnt3 = FldPnt2
                    FldChr3 = FldPnt3 + EaMLen
                    FldLen3 = 0
                    FldPnt4 = FldChr3 + FldLen2 + EaMLen
                End If
                FldChr4 = FldPnt4 + 2 + EaMLen

                FldPnt5 = FldChr4 + FldLen4 + EaMLen
                ' The +2 and -2 cancel, so FldChr5 is FldPnt5 + EaMLen. The unit text (FldChr6)
                ' follows the quantity by 2 inside the same column.
                FldChr5 = FldPnt5 + 2 + EaMLen - 2
                FldChr6 = FldChr5 + FldLen5 + 2
                FldPnt6 = FldChr6 + FldLen6 + EaMLen
                ' Currency then unit price share the column between FldPnt6 and FldPnt7. Currency
                ' then amount share the column up to FldPnt8. This matches the doubled FldLen9 in
                ' TtlWidth.
                FldChr7 = FldPnt6 + 2 + EaMLen - 2
                FldChr8 = FldChr7 + FldLen9 + 2
                FldPnt7 = FldChr8 + FldLen7 + EaMLen
                FldChr9 = FldPnt7 + 2 + EaMLen - 2

                FldChr10 = FldChr9 + FldLen9 + 2
                FldPnt8 = FldChr10 + FldLen8 + EaMLen
                ' PAGEHIGH, taken from Text5(3), is the usable page height. PAGEREST starts at it
                ' and is compared against LINH before each printed line.
                PAGEHIGH = CDbl(Text5(3).Text)
                PAGEREST = PAGEHIGH
                CX = 300
                CY = 400
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.DrawStyle = 0
                Rect = 1
                Pag = 1
                ' xxi mirrors the current line number N so that the routines called without
                ' arguments can read it.
                N = 1
                xxi = N
                Rs1.Requery()
                Rs1.Index = "SFCTY"
                Rs1.Seek(ExpTableStru.MFA)
                Do While Not Rs1.EOF
                    TtlLin = 1
                    If Rs1.Fields("SFCTY").Value = ExpTableStru.MFA Then
                        ' Both sides are rounded to four decimals, so a quantity such as 0.00004
                        ' formats as "0" and the row is skipped.
                        If CDbl(Format(Rs1.Fields("BEODRQ").Value, "####0.####")) > CDbl(Format(0, "####0.####")) Then
                            If CaseType = "JMC" Then
                                LineQty = 16
                            Else
                                LineQty = 10
                            End If
                            ' TtlLin counts the first line plus each non-blank description from
                            ' MATNME02 on. NTU orders add one more line through BndLin.
                            For Lti = 1 To LineQty
                                DESVAR1 = "MATNME" & Format(Lti, "0#")
                                If Lti > 1 Then
                                    If IsDBNull(Rs1.Fields(DESVAR1).Value) = False AndAlso Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                        TtlLin = TtlLin + 1
                                    End If
                                End If
                            Next Lti

                            If CaseType = "NTU" Then BndLin = 1
                            TtlLin = TtlLin + BndLin
                            ' When Rect is 1, the header is drawn instead of row lines. MTIT "0"
                            ' asks EngTitle for the first-page title and "1" for later pages. A
                            ' thick outer box and thin column dividers frame the column titles.
                            If Rect = 1 Then
                                Printer.CurrentX = CX
                                Printer.CurrentY = CY
                                If Pag = 1 Then
                                    MTIT = "0" : EngTitle()
                                Else
                                    MTIT = "1" : EngTitle()
                                End If
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY + 300
                                LINH = 300
                                CY = Printer.CurrentY + 100
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                ClmTle() : MTIT = "1" : FldKind()
                                Printer.DrawWidth = 2
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                Rs1.MoveNext()
                            Else
                                ' Each of the row's TtlLin lines is printed through FldKind with
                                ' MTIT "2" while PAGEREST still fits a 300-high line.
                                For N = 1 To TtlLin
                                    xxi = N
                                    If PAGEREST >= LINH Then
                                        Printer.CurrentX = FldPnt1
                                        Printer.CurrentY = CY
                                        CY = Printer.CurrentY
                                        LINH = 300
                                        MTIT = "2" : FldKind()
                                    Else
                                        ' Decrementing the loop counter makes Next repeat the same
                                        ' line number. The line that did not fit is printed after
                                        ' the page break instead of being lost.
                                        N = N - 1
                                        xxi = N
                                        Printer.DrawWidth = 4
                                        Printer.FontBold = True
                                        ' The page closes with a thick rule under the last line
                                        ' and a bold page number. The number is right-aligned 300
                                        ' inside the right border, using the same ×15 width scale.
                                        Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                        CY = CY + 10
                                        Printer.CurrentY = CY
                                        Printer.FontSize = FONTSZ
                                        Printer.FontBold = True
                                        Printer.CurrentX = FldPnt8 - g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15 - 300
                                        Printer.Print("PAGE   " & Format(Pag, "####"))
                                        Printer.FontBold = False
                                        Printer.DrawWidth = 2
                                        ' The new page resets the position to 300/400 and PAGEREST
                                        ' to the full height. The same header and column title box
                                        ' as the first page is redrawn, and CY moves past the
                                        ' title row.
                                        Pag = Pag + 1 : CX = 300 : CY = 400
                                        PAGEREST = PAGEHIGH
                                        Printer.NewPage()
                                        MTIT = "1" : EngTitle()
                                        PAGTRN = "Y"
                                        Printer.CurrentX = FldPnt1
                                        Printer.CurrentY = CY + 300
                                        LINH = 300
                                        CY = Printer.CurrentY + 100
                                        Printer.DrawWidth = 4
                                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                        Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                        Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                        Printer.DrawWidth = 2
                                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)
                                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)
                                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                        ClmTle()
                                        CY = CY + LINH
                                    End If
                                Next
                                Rs1.MoveNext()
                            End If
                        Else
                            Rs1.MoveNext()
                        End If
                    Else
                        Rs1.MoveLast()
                        Rs1.MoveNext()
                    End If
                Loop
                ' A thick rule closes the table under the last printed line before OdrP2 prints
                ' the rest and EndDoc sends the document.
                Printer.DrawWidth = 4
                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                OdrP2()
                Printer.EndDoc()
            End If
        End If
    End Sub
End Class
