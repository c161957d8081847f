' Prints a per-group amount report to the printer and then closes the form. It first shrinks the
' font until the widest value in each of twelve columns, measured over every Rs4 row, fits a fixed
' width, and derives the column rule and text positions from the spare width. It then walks Rs5 in
' CODEPINO order. For each Rs5 row it reads the header amounts, seeks the matching Rs4 detail
' rows, prints them with a subtotal and a totals block, and tracks page space in PAGEREST. The
' actual row, title and subtotal output is done by ClmTle and FldKind, which read the shared
' fields set here, with MTIT choosing the kind of block.
Imports ADODB
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form
    '=========================================================================
    Sub AmtPrt()
        ' The remaining steps only draw on the printer, so the form's controls are hidden for the
        ' whole run.
        ControlHide()
        ' DifLen starts at 0 so the fitting loop always runs at least once, first at size 11.
        FONTSZ = 11 : DifLen = 0
        ' Each pass measures every Rs4 row at the current font size and keeps the widest value per
        ' column in FldLen1 to FldLen12. The loop ends once the columns leave 15 or more units to
        ' spare, and the font shrinks by one point after each pass that leaves less than 16.
        While DifLen < 15
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0
            FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldChr1 = 0
            ' FldLen12 and SAMT are cleared on each pass. SAMT is cleared before printing, so this
            ' running sum never reaches a printed subtotal.
            FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0 : TAMT = 0 : PIRECNO = 1 : FldLen12 = 0 : SAMT = 0
            ' Every pass rescans the whole recordset from the start, because every width depends
            ' on the font size just set.
            Rs4.MoveFirst()
            Do While Not Rs4.EOF
                ' Each measured width is scaled by 15 and passes through a hidden text box as a
                ' string, so CDbl on the next line reads it back as a number. The factory code is
                ' measured with a fixed suffix appended, so the first column also has room for
                ' that text.
                Text61.Text = g.MeasureString(Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                Text62.Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                ' The fourth column measures a different number field depending on the choice in
                ' Text56: "2" uses OURNBR, "3" uses PINBR, "4" uses FCTYNBR, and any other value
                ' uses NBR.
                If Trim(Text56.Text) = "2" Then Text64.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15 _
                Else If Trim(Text56.Text) = "3" Then Text64.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15 _
                Else If Trim(Text56.Text) = "4" Then Text64.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15 _
                Else Text64.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' The cost is measured as printed, with three decimals. MQUP keeps that rounded
                ' text so the amount measured below uses the same rounded cost.
                Text68.Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                MQUP = Format(Rs4.Fields("CST").Value, "#####0.000")
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                Text69.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                ' The line amount is quantity times the three-decimal cost, measured with two
                ' decimals.
                Text610.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Text611.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                ' SAMT here is a running total over all rows. The twelfth column has to fit the
                ' largest cumulative sum, not just a single row's amount.
                SAMT = SAMT + MQUP * Rs4.Fields("PSHQTY").Value
                Text612.Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Rs4.MoveNext()
            Loop
            ' Adds up the widest value of all twelve columns to get the width the text itself
            ' needs.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + _
                    FldLen10 + FldLen11 + FldLen12
            ' DifLen is the spare width left after the text, out of the fixed 10773 less 20. For
            ' example, TtlWidth 9000 gives DifLen 1753.
            DifLen = 10773 - TtlWidth - 20
            ' The spare width is split into 16 equal margins, one on each side of eight cells. For
            ' DifLen 1753 that gives EaMLen = Int(1753 / 8 / 2) = 109. With less than 16 to spare,
            ' no margin is set and the font is reduced for the next pass.
            If DifLen >= 16 Then EaMLen = Int((DifLen / 8) / 2) Else FONTSZ = FONTSZ - 1
        End While
        ' FldPnt values are vertical rule positions and FldChr values are text start positions.
        ' Each of the first four cells runs margin, text, margin. For example, with EaMLen 109 and
        ' FldLen1 800: FldPnt1 = 400, FldChr1 = 512, FldPnt2 = 1421, FldChr2 = 1532.
        FldPnt1 = 400 : FldChr1 = FldPnt1 + 3 + EaMLen : FldPnt2 = FldChr1 + FldLen1 + EaMLen : FldChr2 = FldPnt2 + 2 + EaMLen _
            : FldPnt3 = FldChr2 + FldLen2 + EaMLen : FldChr3 = FldPnt3 + 2 + EaMLen : FldPnt4 = FldChr3 + FldLen3 + EaMLen _
            : FldChr4 = FldPnt4 + 2 + EaMLen : FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' Cells five to eight each hold two columns, such as quantity with unit or NT$ with an
        ' amount. The second column of a pair starts just 2 units after the first ends, so only
        ' one pair of margins surrounds the two. FldPnt9 is the right edge used by every
        ' horizontal rule.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2 : FldChr6 = FldChr5 + FldLen5 + 2 : FldPnt6 = FldChr6 + FldLen6 + EaMLen _
            : FldChr7 = FldPnt6 + 2 + EaMLen - 2 : FldChr8 = FldChr7 + FldLen7 + 2 : FldPnt7 = FldChr8 + FldLen8 + EaMLen _
            : FldChr9 = FldPnt7 + 2 + EaMLen - 2 : FldChr10 = FldChr9 + FldLen9 + 2 : FldPnt8 = FldChr10 + FldLen10 + EaMLen _
            : FldChr11 = FldPnt8 + 2 + EaMLen - 2 : FldChr12 = FldChr11 + FldLen11 + 2 : FldPnt9 = FldChr12 + FldLen12 + EaMLen
        ' PAGEREST is the height still free on the page. Every break test compares it with a
        ' multiple of LINH, and a new page resets it to PAGEHIGH, with CX and CY returning to 400.
        PAGEHIGH = 14500 : PAGEREST = PAGEHIGH : CX = 400 : CY = 400
        ' Every running total is zeroed before the first group, and Rect = 1 makes the first
        ' detail row print the column titles.
        Printer.FontName = "TIMES NEW ROMAN" : Printer.DrawStyle = 0 : Rect = 1 : Pag = 1 : SAMT = 0 : TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 _
            : TINAMT = 0 : TOUAMT = 0 : MFT = " " : EXT = " "
        Rs5.Requery(-1) : Rs5.Index = "CODEPINO"
        ' The key of the last Rs5 row is saved so the walk can tell when it reaches the final
        ' group. The last group takes its own branch, which does not draw a closing rule.
        Rs5.MoveLast() : LASTMFA = Rs5.Fields("CODE").Value : LASTPINO = Rs5.Fields("PINUMBER").Value
        ' The code ZZZZZZZZ marks a row with no factory, and it is carried as a blank factory
        ' code.
        Rs5.MoveFirst() : OFA = Rs5.Fields("CODE").Value : If OFA = "ZZZZZZZZ" Then OFA = ""
        OPKPI = Rs5.Fields("PINUMBER").Value
        ' EOF is compared with 0, so the loop runs while EOF is False.
        Do While Rs5.EOF = 0
            ' The first row whose CODE and PINUMBER both equal the saved last key takes this
            ' branch. Afterwards the cursor jumps past the end, so that row ends the walk.
            If Rs5.Fields("PINUMBER").Value = LASTPINO And Rs5.Fields("CODE").Value = LASTMFA Then
                MFA = Rs5.Fields("CODE").Value
                ' Detail rows for a no-factory group are stored with a blank factory, so MFA is
                ' blanked for the seek. ACFA keeps the original marker for the name test.
                If Trim(MFA) = "ZZZZZZZZ" Then
                    MFA = "" : ACFA = "ZZZZZZZZ"
                Else
                    ACFA = MFA
                End If
                PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value : RCT = 0
                ' The printed name is the fixed no-factory label for the marker code. Otherwise it
                ' is the short name followed by the code when a short name exists, and the bare
                ' code when it does not.
                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                ElseIf Not IsDBNull(Rs5.Fields("SNME").Value) AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                    MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                Else
                    MSNM = Rs5.Fields("CODE").Value
                End If
                ' Each nullable header field falls back to 0 for numbers and to an empty string
                ' for its printed text. The arithmetic below therefore never meets a DBNull.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) Then MDCNT = Rs5.Fields("DSCNT").Value Else MDCNT = 0
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then NTSHA = Rs5.Fields("PSHAMT").Value Else NTSHA = 0
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then NTAXA = Rs5.Fields("UNTAXAMT").Value : CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0") _
                    Else NTAXA = 0 : CTAXA = ""
                ' Bigger UNPCNT values print with fewer decimals so the column stays narrow. For
                ' example, 12345.6 prints as "12346", 1234.56 as "1234.6", and 12.3456 as "12.35".
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    ElseIf Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                    Else
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                    End If
                Else
                    CTXPT = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then NUNETA = Rs5.Fields("UNNETAMT").Value Else NUNETA = 0
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then NTINVA = Rs5.Fields("UNINVAMT").Value Else NTINVA = 0
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then NAVRS = Rs5.Fields("ADVREST").Value : CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0") _
                    Else NAVRS = 0 : CAVRS = ""
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then MINRA = Rs5.Fields("INARMK").Value Else MINRA = ""
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then MINRB = Rs5.Fields("INBRMK").Value Else MINRB = ""
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then MINAA = Rs5.Fields("OTINA").Value : CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0") _
                    Else MINAA = 0 : CINAA = ""
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then MINAB = Rs5.Fields("OTINB").Value : CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0") _
                    Else MINAB = 0 : CINAB = ""
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then MOURA = Rs5.Fields("OUTARMK").Value Else MOURA = ""
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then MOURB = Rs5.Fields("OUTBRMK").Value Else MOURB = ""
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then MOUAA = Rs5.Fields("OTOUTA").Value : COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0") _
                    Else MOUAA = 0 : COUAA = ""
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then MOUAB = Rs5.Fields("OTOUTB").Value : COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0") _
                    Else MOUAB = 0 : COUAB = ""
                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then NPPAYA = Rs5.Fields("PPAIDAMT").Value : CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0") _
                    Else NPPAYA = 0 : CPPAYA = ""
                If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then NTNOPAY = Rs5.Fields("NOPAYAMT").Value : CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0") _
                    Else NTNOPAY = 0 : CTNOPAY = ""
                ' The amount due is the discounted shipment amount rounded to one decimal, plus
                ' tax, minus OTINA and OTINB, plus OTOUTA and OTOUTB, minus the prepaid amount.
                ' For example, 1000 at 5% gives 950.0, then +47.5 -100 +20 -200 gives 717.5.
                NBEPAY = Format(CDbl(Format((NTSHA * (1 - MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                ' A negative result, such as when prepayments exceed the rest, is printed as 0.
                If NBEPAY < 0 Then NBEPAY = 0
                CBEPAY = Format(NBEPAY, "###,###,##0.0") : MUNIB = Rs5.Fields("UNINVNBR").Value
                CDCNT = Format(MDCNT, "#0.00") : MFT = "N"
                ' The recordset is requeried so it shows current data, then positioned on the
                ' first detail row for this factory and PI number through the FCTYPINO index.
                Rs4.Requery(-1) : Rs4.Index = "FCTYPINO" : Rs4.Seek(New Object() {MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                ' If no detail row matches, the detail loop is skipped and the group still gets a
                ' totals block, built from zero totals.
                If Rs4.EOF = 0 Then
                    Do While Rs4.EOF = 0
                        ' Detail rows are in index order, so the first row with a different
                        ' factory or PI number means this group has ended.
                        If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                            RCT = 0 : MFT = "N"
                            ' Rect = 1 means nothing has been printed on this page yet, so the
                            ' column titles go first.
                            If Rect = 1 Then ClmTle() : Rect = Rect + 1
                            ' One detail line is printed only when two line heights are free. The
                            ' row prints only when DORS is "2"; otherwise only the amounts below
                            ' are summed.
                            If PAGEREST >= LINH * 2 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                End If
                            Else
                                ' At a page break, a thick rule closes the current page before the
                                ' new page starts with fresh titles.
                                Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage()
                                PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                Rect = Rect + 1
                            End If
                            ' For RT cases the line amount uses the PSTKQ quantity when it is
                            ' positive. When PSTKQ is 0 and STK is positive, it uses PSHQTY less
                            ' STK; for example, cost 2.5 with PSHQTY 100 and STK 30 gives 175.0.
                            ' Otherwise, and for every other case type, it uses cost times PSHQTY.
                            If CaseType = "RT" Then
                                If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                                ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                                ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                                    NISAM = Format(Rs4.Fields("CST").Value * (Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value), "#######0.0")
                                Else
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                                End If
                            Else
                                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            End If
                            ' SAMT is the group's running subtotal, and it is what the subtotal
                            ' block prints.
                            ISAMT = Format(NISAM, "###,###,##0.0") : SAMT = SAMT + NISAM : CSAMT = Format(SAMT, "###,###,##0.0")
                            ' The discount is worked out on the whole running subtotal. For
                            ' example, SAMT 1000 with DSCNT 5 gives 50.0 discount and 950.0 net.
                            NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0") : CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM : CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            Rs4.MoveNext()
                            ' The empty Then branch means more rows remain, so the loop carries on
                            ' with the next one.
                            If Rs4.EOF = 0 Then
                            Else
                                ' When the last row has been read, the subtotal block needs four
                                ' line heights, or it moves to a new page after the titles.
                                If PAGEREST >= LINH * 4 Then
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    MTIT = "2" : FldKind()
                                Else
                                    Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage()
                                    PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1 : Rect = Rect + 1
                                    Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                                End If
                                ' The group's amounts are added to the totals that the totals
                                ' block prints. The in and out adjustments are then zeroed so they
                                ' cannot be counted a second time.
                                TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA : MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY _
                                    : CTAMT = Format(TAMT, "###,###,##0.0") : TINAMT = TINAMT + MINAA + MINAB : TOUAMT = TOUAMT + MOUAA + MOUAB : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                ' Moving past the last record sets EOF, which ends the detail loop
                                ' after this one group.
                                SAMT = 0 : Rs4.MoveLast() : Rs4.MoveNext()
                            End If
                        Else
                            ' A row from another group ends this one. That row is not printed;
                            ' only the subtotal block is drawn, with five line heights required.
                            RCT = 1 : MFT = "N"
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                            Else
                                Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage() _
                                : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                            End If
                            TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA : MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY _
                                : CTAMT = Format(TAMT, "###,###,##0.0") : TINAMT = TINAMT + MINAA + MINAB : TOUAMT = TOUAMT + MOUAA + MOUAB : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                            SAMT = 0 : Rs4.MoveLast() : Rs4.MoveNext()
                        End If
                    Loop
                End If
                ' The totals are formatted into the strings that FldKind prints for the totals
                ' block, MTIT "3".
                CTINVA = Format(TTINVA, "###,###,##0.0") _
                    : CTNETA = Format(TTNETA, "###,###,##0.0") : CTXAMT = Format(MTTAXA, "###,###,##0.0") _
                    : CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0") : COUAMT = Format(TOUAMT, "###,###,##0.0")
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3" : FldKind()
                Else
                    Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage()
                    PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1 : MTIT = "3" : FldKind()
                End If
                ' The totals are zeroed so each group's totals block shows only its own amounts.
                TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                OFA = Rs5.Fields("CODE").Value : OPKPI = Rs5.Fields("PINUMBER").Value
                ' These two moves put Rs5 at EOF, so the outer loop ends after the last group.
                Rs5.MoveLast()
                Rs5.MoveNext()
            Else
                ' Repeats the last-group branch step for step, so a change to one branch must be
                ' made in the other too. Only the ending differs: a closing rule under the totals,
                ' MFT cleared, and a plain MoveNext to the next header.
                MFA = Rs5.Fields("CODE").Value
                If Trim(MFA) = "ZZZZZZZZ" Then
                    MFA = "" : ACFA = "ZZZZZZZZ"
                Else
                    ACFA = MFA
                End If
                PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value : RCT = 0
                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                ElseIf Not IsDBNull(Rs5.Fields("SNME").Value) AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                    MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                Else
                    MSNM = Rs5.Fields("CODE").Value
                End If
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) Then MDCNT = Rs5.Fields("DSCNT").Value Else MDCNT = 0
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then NTSHA = Rs5.Fields("PSHAMT").Value Else NTSHA = 0
                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then NTAXA = Rs5.Fields("UNTAXAMT").Value : CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0") _
                    Else NTAXA = 0 : CTAXA = ""
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    ElseIf Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                    Else
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                    End If
                Else
                    CTXPT = ""
                End If
                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then NUNETA = Rs5.Fields("UNNETAMT").Value Else NUNETA = 0
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then NTINVA = Rs5.Fields("UNINVAMT").Value Else NTINVA = 0
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then NAVRS = Rs5.Fields("ADVREST").Value : CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0") _
                    Else NAVRS = 0 : CAVRS = ""
                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then MINRA = Rs5.Fields("INARMK").Value Else MINRA = ""
                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then MINRB = Rs5.Fields("INBRMK").Value Else MINRB = ""
                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then MINAA = Rs5.Fields("OTINA").Value : CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0") _
                    Else MINAA = 0 : CINAA = ""
                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then MINAB = Rs5.Fields("OTINB").Value : CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0") _
                    Else MINAB = 0 : CINAB = ""
                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then MOURA = Rs5.Fields("OUTARMK").Value Else MOURA = ""
                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then MOURB = Rs5.Fields("OUTBRMK").Value Else MOURB = ""
                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then MOUAA = Rs5.Fields("OTOUTA").Value : COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0") _
                    Else MOUAA = 0 : COUAA = ""
                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then MOUAB = Rs5.Fields("OTOUTB").Value : COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0") _
                    Else MOUAB = 0 : COUAB = ""
                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then NPPAYA = Rs5.Fields("PPAIDAMT").Value : CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0") _
                    Else NPPAYA = 0 : CPPAYA = ""
                If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then NTNOPAY = Rs5.Fields("NOPAYAMT").Value : CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0") _
                    Else NTNOPAY = 0 : CTNOPAY = ""
                NBEPAY = Format(CDbl(Format((NTSHA * (1 - MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                If NBEPAY < 0 Then NBEPAY = 0
                CBEPAY = Format(NBEPAY, "###,###,##0.0") : MUNIB = Rs5.Fields("UNINVNBR").Value
                CDCNT = Format(MDCNT, "#0.00") : MFT = "N"
                ' The seek sets the Rs4 cursor shared by the loop below, just as in the last-group
                ' branch.
                Rs4.Requery(-1) : Rs4.Index = "FCTYPINO" : Rs4.Seek(New Object() {MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                If Rs4.EOF = 0 Then
                    Do While Rs4.EOF = 0
                        If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                            RCT = 0 : MFT = "N"
                            If Rect = 1 Then ClmTle() : Rect = Rect + 1
                            If PAGEREST >= LINH * 2 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                End If
                            Else
                                Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage()
                                PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                Rect = Rect + 1
                            End If
                            If CaseType = "RT" Then
                                If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                                ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSTKQ").Value, "#######0.0")
                                ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                                    NISAM = Format(Rs4.Fields("CST").Value * (Rs4.Fields("PSHQTY").Value - Rs4.Fields("STK").Value), "#######0.0")
                                Else
                                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                                End If
                            Else
                                NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            End If
                            ISAMT = Format(NISAM, "###,###,##0.0") : SAMT = SAMT + NISAM : CSAMT = Format(SAMT, "###,###,##0.0")
                            NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0") : CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM : CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            Rs4.MoveNext()
                            If Rs4.EOF = 0 Then
                            Else
                                If PAGEREST >= LINH * 4 Then
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    MTIT = "2" : FldKind()
                                Else
                                    Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage()
                                    PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1 : Rect = Rect + 1
                                    Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                                End If
                                TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA : MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY _
                                    : CTAMT = Format(TAMT, "###,###,##0.0") : TINAMT = TINAMT + MINAA + MINAB : TOUAMT = TOUAMT + MOUAA + MOUAB : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                SAMT = 0 : Rs4.MoveLast() : Rs4.MoveNext()
                            End If
                        Else
                            RCT = 1 : MFT = "N"
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                            Else
                                Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage() _
                                : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                Printer.DrawWidth = 3 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                            End If
                            TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA : MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY _
                                : CTAMT = Format(TAMT, "###,###,##0.0") : TINAMT = TINAMT + MINAA + MINAB : TOUAMT = TOUAMT + MOUAA + MOUAB : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                            SAMT = 0 : Rs4.MoveLast() : Rs4.MoveNext()
                        End If
                    Loop
                End If
                CTINVA = Format(TTINVA, "###,###,##0.0") _
                    : CTNETA = Format(TTNETA, "###,###,##0.0") : CTXAMT = Format(MTTAXA, "###,###,##0.0") _
                    : CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0") : COUAMT = Format(TOUAMT, "###,###,##0.0")
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3" : FldKind()
                    ' A thick rule one line below the totals block separates this group from the
                    ' next one.
                    Printer.DrawWidth = 4 : PAGEREST = PAGEREST - LINH : CY = CY + LINH : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                Else
                    Printer.DrawWidth = 4 : Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage() _
                    : PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1 : MTIT = "3" : FldKind()
                    Printer.DrawWidth = 4 : PAGEREST = PAGEREST - LINH : CY = CY + LINH : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                End If
                TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                OFA = Rs5.Fields("CODE").Value : OPKPI = Rs5.Fields("PINUMBER").Value : MFT = ""
                ' Moves on to the next header row. It keeps the current page position, so the next
                ' group continues on the same page while space allows.
                Rs5.MoveNext()
            End If
        Loop
        ' After all groups, one line prints the batch-wide amounts AllNetAmt, AllTaxAmt and
        ' AllTtlAmt, starting at the left rule.
        Printer.FontName = "標楷體" : Printer.FontSize = 12 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
        Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & "本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))
        CY = CY + LINH + 50
        ' The page count is placed by measuring its text and subtracting that width from FldPnt9
        ' less 150. Its right end therefore sits 150 units inside the right rule, and a final rule
        ' is drawn one line below it.
        XFont = New Font("標楷體", 11) : Printer.DrawWidth = 4 : Printer.FontName = "標楷體" : Printer.FontSize = 11 _
        : Printer.CurrentX = FldPnt9 - 150 - g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15 _
        : Printer.CurrentY = CY _
        : Printer.Print("共 " & Pag & " 頁  結 束") _
        : Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
        ' EndDoc sends the finished job to the printer; the recordsets and connection are then
        ' closed before the message is shown.
        Printer.EndDoc()
        CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        ' The report form closes and EXPALL is shown in its place.
        Me.Close()  '印好離開
        EXPALL.Show()
    End Sub
End Class
