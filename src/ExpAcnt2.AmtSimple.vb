' Prints a cost and payable report grouped by factory and PI number, reading the ADODB recordsets
' Rs4, Rs5 and Rs7. A first pass over Rs4 measures each of the twelve columns' widest value and
' lowers FONTSZ until they fit the page width. It then fixes the x positions of the grid lines and
' the text. The main pass walks Rs5 in CODE order. For each row it reads the matching Rs7
' accounting record, prints the factory's Rs4 lines for that PI number, and prints a factory
' subtotal when the code changes. Page position, totals and MTIT live in shared form fields that
' are set before each FldKind or ClmTle call, so the order of those assignments matters.
Imports ADODB
Partial Public Class ExpAcnt2
    Inherits Form

    ''' <summary>
    ''' Rs4 and Rs5 must each hold at least one row, because both are moved to their first row and
    ''' read at once. The method ends by printing the document, closing the recordsets and this
    ''' form, and re-showing EXPALL.
    ''' </summary>
    Public Sub AmtSimple()
        Me.ControlHide()
        Me.Refresh()
        ' FONTSZ starts at 11 and drops by one after each sizing pass whose columns leave less
        ' than 15 units of spare width.
        FONTSZ = 11
        DifLen = 0
        ' Each sizing pass rescans all of Rs4 and keeps each column's widest measured text in
        ' FldLen1 to FldLen12.
        While DifLen < 15
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldLen12 = 0
            ' All FldChr and FldPnt values are recomputed after the loop anyway. SAMT is cleared
            ' so the running total measured for column 12 starts fresh each pass.
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0 : TAMT = 0 : SAMT = 0
            PIRECNO = 1
            Rs4.MoveFirst()
            While Rs4.EOF = False
                ' Widths are measured with XFont, scaled by 15 and parked in Text6(n) as text
                ' before being compared. Column 1 is sized for the factory code plus a fixed
                ' three-character suffix.
                Text6(1).Text = g.MeasureString(CStr(Rs4.Fields("FCTY").Value & "工廠代"), XFont).Width * 15
                If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                Text6(2).Text = g.MeasureString(CStr(Rs4.Fields("PINO").Value), XFont).Width * 15
                If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                Text6(3).Text = g.MeasureString(CStr(Rs4.Fields("SRCN").Value), XFont).Width * 15
                If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)

                ' Column 4 shows one of four number fields picked by Text5(6): "2" gives OURNBR,
                ' "3" gives PINBR, "4" gives FCTYNBR, and anything else gives NBR.
                If Trim(Text5(6).Text) = "2" Then
                    Text6(4).Text = g.MeasureString(CStr(Rs4.Fields("OURNBR").Value), XFont).Width * 15
                Else
                    If Trim(Text5(6).Text) = "3" Then
                        Text6(4).Text = g.MeasureString(CStr(Rs4.Fields("PINBR").Value), XFont).Width * 15
                    Else
                        If Trim(Text5(6).Text) = "4" Then
                            Text6(4).Text = g.MeasureString(CStr(Rs4.Fields("FCTYNBR").Value), XFont).Width * 15
                        Else
                            Text6(4).Text = g.MeasureString(CStr(Rs4.Fields("NBR").Value), XFont).Width * 15
                        End If
                    End If
                End If
                If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                Text6(5).Text = g.MeasureString(CStr(Rs4.Fields("PSHQTY").Value), XFont).Width * 15
                If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                Text6(6).Text = g.MeasureString(CStr(Rs4.Fields("UNIT").Value), XFont).Width * 15
                If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                ' Columns 7, 9 and 11 only hold the currency label "NT$", so their width is the
                ' same on each row.
                Text6(7).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                Text6(8).Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                ' MQUP is the unit cost rounded to three decimals, so column 10 is sized for
                ' quantity times this rounded cost. For example, cost 1.23456 and quantity 10 give
                ' 1.235 and "12.35".
                MQUP = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000"))
                If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                Text6(9).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                Text6(10).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                Text6(11).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)
                ' Column 12 is sized for the running sum of those amounts, so with positive
                ' amounts its widest value comes late in the scan.
                SAMT = SAMT + (MQUP * Rs4.Fields("PSHQTY").Value)
                Text6(12).Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text6(12).Text) > FldLen12 Then FldLen12 = CDbl(Text6(12).Text)
                Rs4.MoveNext()
            End While

            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' Spare width is 10773 less the columns and a 20-unit margin, split over eight cells
            ' with half on each side. For example, TtlWidth 9000 gives DifLen 1753 and EaMLen
            ' Int(1753 / 8 / 2) = 109.
            DifLen = 10773 - TtlWidth - 20
            If DifLen >= 15 Then EaMLen = Int((DifLen / 8) / 2) Else FONTSZ = FONTSZ - 1
        End While
        ' FldPnt1 to FldPnt9 are the nine vertical rules bounding eight cells, and FldChrN is
        ' where column N's text starts. Columns 1 to 4 get a cell each, while 5 and 6, 7 and 8, 9
        ' and 10, and 11 and 12 share a cell with 2 units between them.
        FldPnt1 = 400
        ' With EaMLen 109, column 1 text starts at 512 and the next rule sits at 512 + FldLen1 +
        ' 109.
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' The +2 and -2 cancel, so a shared cell's first text starts EaMLen after its left rule.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2
        FldChr6 = FldChr5 + FldLen5 + 2
        FldPnt6 = FldChr6 + FldLen6 + EaMLen
        FldChr7 = FldPnt6 + 2 + EaMLen - 2
        FldChr8 = FldChr7 + FldLen7 + 2
        FldPnt7 = FldChr8 + FldLen8 + EaMLen
        FldChr9 = FldPnt7 + 2 + EaMLen - 2
        FldChr10 = FldChr9 + FldLen9 + 2
        FldPnt8 = FldChr10 + FldLen10 + EaMLen
        FldChr11 = FldPnt8 + 2 + EaMLen - 2
        FldChr12 = FldChr11 + FldLen11 + 2
        FldPnt9 = FldChr12 + FldLen12 + EaMLen
        ' PAGEREST tracks the height left on the current page, and CX and CY the print position.
        ' All three are reset whenever a new page starts.
        PAGEHIGH = 13800 : PAGEREST = PAGEHIGH
        CX = 400 : CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        ' Rect = 1 means ClmTle still has to run for the current page. Pag counts pages for the
        ' closing footer.
        Rect = 1 : Pag = 1
        SAMT = 0 : TAMT = 0
        ' These are factory-level totals: they collect each printed group's amounts and are
        ' cleared after each factory subtotal.
        TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
        MFT = " " : EXT = " "
        ' Rs5 is read in CODE order so rows for one factory are adjacent, which the OFA comparison
        ' below depends on.
        Rs5.Requery()
        Rs5.Index = ("CODE")
        Rs5.MoveFirst()
        ' OFA holds the factory code whose subtotal is being built. The code "ZZZZZZZZ" stands for
        ' no factory and is kept as read, so it matches the codes compared below.
        OFA = Rs5.Fields("CODE").Value
        While Rs5.EOF = False
            ' For the no-factory code, MFA becomes empty so it can be used to seek Rs4 by factory,
            ' while ACFA keeps the marker for the label test.
            MFA = Rs5.Fields("CODE").Value
            If Trim(MFA) = "ZZZZZZZZ" Then
                MFA = "" : ACFA = "ZZZZZZZZ"
            Else
                ACFA = MFA
            End If
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            RCT = 0
            ' OpenFaAcnt has to run on every pass, because Rs7 and Conn7 are closed at the end of
            ' each pass.
            OpenFaAcnt()
            Rs7.Requery()
            Rs7.Index = ("PINUMBER")
            ' Seek lands on the first Rs7 row with this PI number, and the loop then walks forward
            ' to the row whose PKNO also matches.
            Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF = False Then
                While Rs7.EOF = False
                    If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                        If ACFA = "ZZZZZZZZ" Then
                            ' The no-factory case shows a fixed label. Otherwise the name is the
                            ' short name followed by the code, or the code alone when the short
                            ' name is null or blank.
                            MSNM = "無工廠"
                        Else
                            If IsDBNull(Rs7.Fields("SNME").Value) = False AndAlso Trim(Rs7.Fields("SNME").Value) <> "" Then MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value Else MSNM = Rs7.Fields("CODE").Value
                        End If
                        ' Each nullable field reads as 0 or an empty string. Where both a number
                        ' and text are kept, the text is the number with thousands separators and
                        ' one decimal.
                        If IsDBNull(Rs7.Fields("DSCNT").Value) = False Then MDCNT = CDbl(Rs7.Fields("DSCNT").Value) Else MDCNT = 0

                        If IsDBNull(Rs7.Fields("PSHAMT").Value) = False Then NTSHA = CDbl(Rs7.Fields("PSHAMT").Value) Else NTSHA = 0

                        If IsDBNull(Rs7.Fields("UNTAXAMT").Value) = False Then NTAXA = CDbl(Rs7.Fields("UNTAXAMT").Value) : CTAXA = Format(Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0") Else NTAXA = 0 : CTAXA = ""
                        ' The percentage text keeps fewer decimals as it grows: 12345 prints
                        ' "12345", 1234.5 prints "1234.5" and 12.3 prints "12.30".
                        If IsDBNull(Rs7.Fields("UNPCNT").Value) = False Then
                            If Rs7.Fields("UNPCNT").Value > 9999 Then
                                CTXPT = Format(Rs7.Fields("UNPCNT").Value, "#####0")
                            Else
                                If Rs7.Fields("UNPCNT").Value < 10000 And Rs7.Fields("UNPCNT").Value > 999 Then CTXPT = Format(Rs7.Fields("UNPCNT").Value, "###0.0") Else CTXPT = Format(Rs7.Fields("UNPCNT").Value, "##0.00")
                            End If
                        Else
                            CTXPT = ""
                        End If
                        If IsDBNull(Rs7.Fields("UNNETAMT").Value) = False Then NUNETA = CDbl(Rs7.Fields("UNNETAMT").Value) Else NUNETA = 0

                        If IsDBNull(Rs7.Fields("UNINVAMT").Value) = False Then NTINVA = CDbl(Rs7.Fields("UNINVAMT").Value) Else NTINVA = 0

                        If IsDBNull(Rs7.Fields("ADVREST").Value) = False Then NAVRS = CDbl(Rs7.Fields("ADVREST").Value) : CAVRS = Format(Rs7.Fields("ADVREST").Value, "###,###,##0.0") Else NAVRS = 0 : CAVRS = ""
                        If IsDBNull(Rs7.Fields("INARMK").Value) = False Then MINRA = CStr(Rs7.Fields("INARMK").Value) Else MINRA = ""
                        If IsDBNull(Rs7.Fields("INBRMK").Value) = False Then MINRB = CStr(Rs7.Fields("INBRMK").Value) Else MINRB = ""
                        If IsDBNull(Rs7.Fields("OTINA").Value) = False Then MINAA = CDbl(Rs7.Fields("OTINA").Value) : CINAA = Format(Rs7.Fields("OTINA").Value, "###,###,##0.0") Else MINAA = 0 : CINAA = ""

                        If IsDBNull(Rs7.Fields("OTINB").Value) = False Then MINAB = CDbl(Rs7.Fields("OTINB").Value) : CINAB = Format(Rs7.Fields("OTINB").Value, "###,###,##0.0") Else MINAB = 0 : CINAB = ""

                        If IsDBNull(Rs7.Fields("OUTARMK").Value) = False Then MOURA = CStr(Rs7.Fields("OUTARMK").Value) Else MOURA = ""
                        If IsDBNull(Rs7.Fields("OUTBRMK").Value) = False Then MOURB = CStr(Rs7.Fields("OUTBRMK").Value) Else MOURB = ""
                        If IsDBNull(Rs7.Fields("OTOUTA").Value) = False Then MOUAA = CDbl(Rs7.Fields("OTOUTA").Value) : COUAA = Format(Rs7.Fields("OTOUTA").Value, "###,###,##0.0") Else MOUAA = 0 : COUAA = ""

                        If IsDBNull(Rs7.Fields("OTOUTB").Value) = False Then MOUAB = CDbl(Rs7.Fields("OTOUTB").Value) : COUAB = Format(Rs7.Fields("OTOUTB").Value, "###,###,##0.0") Else MOUAB = 0 : COUAB = ""
                        If IsDBNull(Rs7.Fields("PPAIDAMT").Value) = False Then NPPAYA = CDbl(Rs7.Fields("PPAIDAMT").Value) : CPPAYA = Format(Rs7.Fields("PPAIDAMT").Value, "###,###,##0.0") Else NPPAYA = 0 : CPPAYA = ""

                        If IsDBNull(Rs7.Fields("NOPAYAMT").Value) = False Then NTNOPAY = CDbl(Rs7.Fields("NOPAYAMT").Value) : CTNOPAY = Format(Rs7.Fields("NOPAYAMT").Value, "###,###,##0.0") Else NTNOPAY = 0 : CTNOPAY = ""
                        ' The amount payable is the shipped amount after discount, rounded to one
                        ' decimal, plus tax, minus both inbound amounts, plus both outbound
                        ' amounts, minus the amount already paid. The result is rounded again and
                        ' floored at zero. For example, 1000 at 5% gives 950.0, then +47.5 tax,
                        ' -100 in, +20 out and -500 paid give 417.5.
                        NBEPAY = CDbl(Format(CDbl(Format(NTSHA * (1 - (MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0"))
                        If NBEPAY < 0 Then NBEPAY = 0
                        CBEPAY = Format(NBEPAY, "###,###,##0.0")
                        ' Moving last and then next puts Rs7 at EOF, which ends the search loop
                        ' once a match is found.
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        ' Reaching another PI number means no row had the matching PKNO, so every
                        ' value is blanked and the loop ends the same way. MSNM falls back to the
                        ' factory code.
                        If Rs7.Fields("PINUMBER").Value <> PKPI Then
                            MDCNT = 0
                            MSNM = MFA
                            NTSHA = 0
                            NTAXA = 0
                            CTAXA = ""
                            CTXPT = ""
                            NUNETA = 0
                            NTINVA = 0
                            MINRA = ""
                            MINRB = ""
                            MINAA = 0
                            MINAB = 0
                            CINAA = ""
                            CINAB = ""
                            MOURA = ""
                            MOURB = ""
                            MOUAA = 0
                            MOUAB = 0
                            COUAA = ""
                            COUAB = ""
                            NTNOPAY = 0
                            CTNOPAY = ""
                            NBEPAY = 0
                            CBEPAY = ""
                            Rs7.MoveLast()
                            Rs7.MoveNext()
                        Else
                            ' This row has the same PI number with a different PKNO, so the search
                            ' keeps going.
                            Rs7.MoveNext()
                        End If
                    End If
                End While
            Else
                ' No Rs7 row exists for this PI number, so the same blank values are used.
                MDCNT = 0
                MSNM = MFA
                NTSHA = 0
                NTAXA = 0
                CTAXA = ""
                CTXPT = ""
                NUNETA = 0
                NTINVA = 0
                MINRA = ""
                MINRB = ""
                MINAA = 0
                MINAB = 0
                CINAA = ""
                CINAB = ""
                MOURA = ""
                MOURB = ""
                MOUAA = 0
                MOUAB = 0
                COUAA = ""
                COUAB = ""
                NTNOPAY = 0
                CTNOPAY = ""
                NBEPAY = 0
                CBEPAY = ""
            End If
            Rs7.Close()
            Conn7.Close()
            ' CDCNT is the discount percentage as text with two decimals.
            CDCNT = Format(MDCNT, "#0.00")
            MFT = "N"
            Rs4.Requery()
            Rs4.Index = ("FCTYPINO")   '工廠下開工通知單號順序
            ' Rs4 is placed on the first row for this factory, and the loop then skips forward to
            ' rows whose PI number matches PKPI.
            Rs4.Seek(MFA, SeekEnum.adSeekFirstEQ)

            If Rs4.EOF = False Then
                While Rs4.EOF = False
                    ' For a matching row the code peeks at the next row to learn whether it closes
                    ' its PI group, then steps back so the current row is the one printed.
                    If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                        Rs4.MoveNext()
                        If Rs4.EOF = False Then
                            LASTREC = "N"
                            If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                                RCT = 0 : MFT = "N"
                            Else
                                If Rs4.Fields("FCTY").Value = MFA Then RCT = 1 : MFT = "Y" Else RCT = 1 : MFT = "N" 'Rcct=當工廠該批貨物的次數 MFT=應否重列工廠開頭
                            End If
                            Rs4.MovePrevious()
                        Else
                            ' LASTREC = "Y" means this is the final row of the whole recordset and
                            ' no Rs5 row follows. It also ends the Rs5 loop further down.
                            Rs5.MoveNext()
                            If Rs5.EOF Then LASTREC = "Y" Else LASTREC = "N"
                            Rs5.MovePrevious()
                            RCT = 1 : Rs4.MovePrevious()
                        End If
                        ' The line amount uses the unrounded cost, rounded to one decimal, and is
                        ' added to the running group amount SAMT. The discount is taken on that
                        ' running total: SAMT 2000 at 5% gives 100.0 and a net of 1900.
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0"))
                        ISAMT = Format(NISAM, "###,###,##0.0") : SAMT = SAMT + NISAM : CSAMT = Format(SAMT, "###,###,##0.0")
                        NSDNTAM = CDbl(Format(SAMT * MDCNT / 100, "###,###,##0.0")) : CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                        NSNETAM = SAMT - NSDNTAM : CSNETAM = Format(NSNETAM, "###,###,##0.0")
                        ' The first detail row of the report triggers ClmTle. Later pages call it
                        ' right after NewPage, where Rect is also reset.
                        If Rect = 1 Then Me.ClmTle() : Rect = Rect + 1

                        ' A row that closes its group is printed only when at least five line
                        ' heights remain; otherwise the page is ruled off and a new one started
                        ' first. MTIT is "1" when DORS is "2" and "1-0" otherwise, then "2" after
                        ' the separator.
                        If RCT = 1 Then
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                Me.FldKind()
                                Rect = Rect + 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                MTIT = "2"
                                Me.FldKind()
                            Else
                                ' A page break draws a heavier bottom rule, starts a new page,
                                ' resets position and remaining height, and calls ClmTle before
                                ' printing resumes.
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : Me.ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                Me.FldKind()
                                Rect = Rect + 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                MTIT = "2"
                                Me.FldKind()
                            End If
                            ' Once a group is printed, its amounts roll into the factory totals,
                            ' and the per-group amounts are cleared for the next group.
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                        Else
                            ' Rows that don't close their group are printed only when DORS is "2",
                            ' and they need one line height of room.
                            If PAGEREST >= LINH Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Me.FldKind()
                                End If
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : Me.ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Me.FldKind()
                                End If
                                Rect = Rect + 1
                            End If
                        End If
                        ' After the last row of the whole set, Rs4 is pushed past its end so the
                        ' loop stops.
                        If LASTREC <> "Y" Then
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveLast() : Rs4.MoveNext()
                        End If
                    Else
                        ' Rows of the same factory with another PI number are skipped. Reaching
                        ' another factory means this PI has no more rows, so the group amounts are
                        ' cleared and the loop ends.
                        If Rs4.Fields("FCTY").Value = MFA Then
                            Rs4.MoveNext()
                        Else
                            SAMT = 0 : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : MFT = " "
                            Rs4.MoveLast() : Rs4.MoveNext()
                        End If
                    End If
                End While
            End If
            ' This MoveNext is what advances the outer Rs5 loop.
            If LASTREC <> "Y" Then
                Rs5.MoveNext()
                ' A factory subtotal is printed only when the next Rs5 row has a different code or
                ' no Rs5 row follows. This needs two lines of room.
                If Rs5.EOF OrElse Rs5.Fields("CODE").Value <> OFA Then
                    CTINVA = Format(TTINVA, "###,###,##0.0") : CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0") : CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0") : COUAMT = Format(TOUAMT, "###,###,##0.0")
                    ' The subtotal needs two line heights. After it, CY moves down one line and a
                    ' heavy rule closes the factory block.
                    If PAGEREST >= LINH * 2 Then
                        MTIT = "3"
                        Me.FldKind()
                        Printer.DrawWidth = 4
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                    Else
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                        Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : Me.ClmTle()
                        Rect = Rect + 1
                        MTIT = "3"
                        Me.FldKind()
                        Printer.DrawWidth = 4
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                    End If
                    ' Factory totals restart, and OFA takes the new code so the next change is
                    ' detected.
                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                    If Rs5.EOF = False Then OFA = Rs5.Fields("CODE").Value
                End If
                MFT = " "
            Else
                ' For the final factory the subtotal is printed without a further code check, then
                ' Rs5 is moved past its end to stop the outer loop.
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3"
                    Me.FldKind()
                Else
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                    Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : Me.ClmTle()
                    Rect = Rect + 1
                    MTIT = "3"
                    Me.FldKind()
                End If
                TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0 : OFA = Rs5.Fields("CODE").Value
                Rs5.MoveLast()
                Rs5.MoveNext()
            End If
        End While
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體" : Printer.FontSize = 11
        ' The footer is right-aligned 150 units inside the last rule, using a width measured the
        ' same way as the columns.
        Printer.CurrentX = FldPnt9 - 150 - g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        ' A closing rule is drawn one line below the footer before the document is sent to the
        ' printer.
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, , False, False)
        Printer.EndDoc() : Me.CloseRsConn()
        ' After the message is dismissed, the form closes and EXPALL is re-enabled and shown.
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ") : Me.Close() : EXPALL.Enabled = True : EXPALL.Show()
    End Sub

End Class
