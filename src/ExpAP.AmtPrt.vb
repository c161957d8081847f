' Prints an amount report, one group for each Rs5 header record, with its detail lines from Rs4.
' It first measures twelve columns over every Rs4 record, lowering the font size from 11 until the
' widths fit within 10773, then derives column boundaries from those widths. It then walks Rs5 in
' CODEPINO order, loading nullable amounts and working out a payable figure for each header. For
' each header it seeks the matching Rs4 lines by factory and number and adds up a subtotal,
' setting MTIT before each FldKind call and starting a new page when PAGEREST runs low. The
' per-group totals feed the summaries and are reset after each one, and the run ends with batch
' totals, a page count, EndDoc and a return to EXPALL.
Partial Public Class ExpAP
    Inherits System.Windows.Forms.Form

    Public Sub AmtPrt()
        ControlHide()

        ' Fitting starts at 11 points. Each pass whose widths do not fit lowers the size by one.
        FONTSZ = 11

        ' DifLen starts at 0 so the fitting loop runs at least once. The loop repeats until the
        ' width left over after all twelve columns is at least 16.
        DifLen = 0
        Do While DifLen < 16
            ' A new font is built each pass, so every measurement in the pass uses the current
            ' FONTSZ.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            ' The column widths are reset each pass because each holds the widest value measured
            ' at this pass's font size.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0
            FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldLen12 = 0

            ' Only these four FldChr values are cleared here. Every FldChr is recomputed from the
            ' widths after the loop.
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0

            ' SAMT restarts at zero each pass. It is the running total whose widest formatted
            ' value sizes column 12.
            TAMT = 0 : PIRECNO = 1 : SAMT = 0

            ' Rs4 is rewound so each pass measures every detail record.
            Rs4.MoveFirst()
            ' Thirteen hidden TextBoxes are rebuilt each pass to carry each measured width as
            ' text, which is then read back with CDbl. Index 0 is not used by the measuring below.
            For i As Integer = 0 To 12
                Text6(i) = New TextBox
                Text6(i).Visible = False
            Next
            Do While Not Rs4.EOF

                ' Each width comes from MeasureString and is multiplied by 15 before it is
                ' compared with the 10773 budget. Column 1 is sized for the factory code followed
                ' by the fixed suffix.
                Text6(1).Text = g.MeasureString(Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15
                ' Each column keeps the largest width seen over all records.
                If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                Text6(2).Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)

                Text6(3).Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
                If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)

                ' Text5(6) picks the number field measured for column 4: "2" gives OURNBR, "3"
                ' PINBR, "4" FCTYNBR, and any other value NBR.
                If Trim(Text5(6).Text) = "2" Then
                    Text6(4).Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                Else
                    If Trim(Text5(6).Text) = "3" Then
                        Text6(4).Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    Else
                        If Trim(Text5(6).Text) = "4" Then
                            Text6(4).Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                        Else
                            Text6(4).Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                        End If
                    End If
                End If

                If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)

                Text6(5).Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)

                Text6(6).Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)

                ' Columns 7, 9 and 11 only ever measure the fixed "NT$" text, so their widths are
                ' the same for every record.
                Text6(7).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)

                Text6(8).Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                ' MQUP holds CST formatted to three decimals. The extended amount and SAMT below
                ' use this formatted price, not the raw field.
                ExpTableStru.MQUP = Format(Rs4.Fields("CST").Value, "#####0.000")
                If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)

                Text6(9).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)

                ' Column 10 is sized for quantity times the three-decimal price. For example,
                ' PSHQTY 12 with CST 2.5 gives MQUP "2.500" and measures "30.00".
                Text6(10).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)

                Text6(11).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)


                ' SAMT grows across all records, so column 12 is sized for the largest cumulative
                ' total and not for any single line.
                SAMT = SAMT + ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value
                Text6(12).Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15

                If CDbl(Text6(12).Text) > FldLen12 Then FldLen12 = CDbl(Text6(12).Text)

                Rs4.MoveNext()
            Loop

            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' Example: if the twelve widths sum to 10000, DifLen = 10773 − 10000 − 20 = 753.
            ' EaMLen is then Int(753 / 8 / 2) = 47, the gap placed on each side of a column's
            ' text.
            DifLen = 10773 - TtlWidth - 20
            If DifLen >= 16 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                ' When less than 16 is left over, the whole pass repeats one point smaller. EaMLen
                ' is only set on the pass that fits.
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' SAMT is cleared again because the fitting loop left its sizing total in it.
        SAMT = 0
        ' Boundaries start at 400. Each column's text starts EaMLen (plus 2 or 3) after its
        ' FldPnt, and the next FldPnt lies FldLen plus EaMLen after the text. For example, with
        ' EaMLen 47 and FldLen1 900: FldChr1 = 450, FldPnt2 = 1397 and FldChr2 = 1446.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen

        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen

        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen

        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen

        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' From column 5 on, columns pair up inside one cell. The +2 −2 cancel, so FldChr5 sits
        ' EaMLen after FldPnt5, and FldChr6 follows FldLen5 by just 2 with no boundary between
        ' them. Pairs 7/8, 9/10 and 11/12 follow the same pattern, which puts each "NT$" text
        ' right before its amount.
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

        ' FldPnt9 is the right edge. Every horizontal line drawn below runs from FldPnt1 to
        ' FldPnt9.
        FldPnt9 = FldChr12 + FldLen12 + EaMLen
        ' PAGEREST is reset to PAGEHIGH on every new page and compared with multiples of LINH to
        ' decide page breaks.
        PAGEHIGH = 14500
        PAGEREST = PAGEHIGH

        CX = 400 : CY = 400
        MFT = " " : EXT = " "
        ' Rs5 is requeried and indexed before MoveLast, so the "last" record is the last one in
        ' CODEPINO order.
        Rs5.Requery()
        Rs5.Index = "CODEPINO"

        Rs5.MoveLast()
        ' LASTMFA and LASTPINO mark the final header. The loop below treats any record that
        ' matches both as the last group.
        LASTMFA = Rs5.Fields("CODE").Value
        LASTPINO = Rs5.Fields("PINUMBER").Value

        ' Rs5 goes back to the first header so OFA and OPKPI start from it.
        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        ' The code ZZZZZZZZ is treated as "no factory" throughout, so OFA starts empty for it.
        If OFA = "ZZZZZZZZ" _
            Then OFA = ""

        OPKPI = Rs5.Fields("PINUMBER").Value
        ' Each Rs5 record is one group, and both branches below do the same loading and printing.
        ' The first branch handles the final record: it draws no closing line after its summary
        ' and ends the loop by moving past the last record. The second branch draws that line and
        ' steps to the next record.
        Do While Not Rs5.EOF

            ' A record whose PINUMBER and CODE both equal the last record's takes this branch, and
            ' the outer loop ends after its group.
            If Rs5.Fields("PINUMBER").Value = LASTPINO _
              And Rs5.Fields("CODE").Value = LASTMFA Then

                ExpTableStru.MFA = Rs5.Fields("CODE").Value

                ' For ZZZZZZZZ, MFA is cleared so the Rs4 seek uses an empty factory. ACFA keeps
                ' the marker so the heading label can still be chosen.
                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If

                PKPI = Rs5.Fields("PINUMBER").Value

                PKBT = Rs5.Fields("PKNO").Value

                ' RCT is 0 while detail rows belong to the group. It is set to 1 when a
                ' non-matching row closes the group.
                RCT = 0

                If ACFA = "ZZZZZZZZ" Then
                    ' MSNM is the group heading name. It is the fixed label for no factory,
                    ' otherwise SNME followed by CODE, or CODE alone when SNME is null or blank.
                    MSNM = "無工廠"
                Else
                    If Not IsDBNull(Rs5.Fields("SNME").Value) AndAlso Trim(Rs5.Fields("SNME").Value) <> "" _
                         Then MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value _
                  Else MSNM = Rs5.Fields("CODE").Value

                End If

                ' Each nullable amount is loaded as a number and, for most, a display string. A
                ' null gives 0 and an empty string, so null never reaches the arithmetic.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) _
                        Then MDCNT = Rs5.Fields("DSCNT").Value _
                Else MDCNT = 0

                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) _
                        Then NTSHA = Rs5.Fields("PSHAMT").Value _
                Else NTSHA = 0

                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then

                    NTAXA = Rs5.Fields("UNTAXAMT").Value

                    CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then

                    ' UNPCNT shows fewer decimals as it grows. Above 9999 it has none (12345.6
                    ' gives "12346"). Above 999 up to 9999 it has one (1234.56 gives "1234.6").
                    ' Anything else has two (12.3 gives "12.30").
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    Else
                        If Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 _
                            Then CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0") _
                        Else CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                    End If
                Else
                    CTXPT = ""
                End If

                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) _
                    Then NUNETA = Rs5.Fields("UNNETAMT").Value _
                Else NUNETA = 0

                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) _
                    Then NTINVA = Rs5.Fields("UNINVAMT").Value _
                Else NTINVA = 0
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then

                    NAVRS = Rs5.Fields("ADVREST").Value
                    CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If

                If Not IsDBNull(Rs5.Fields("INARMK").Value) _
                    Then MINRA = Rs5.Fields("INARMK").Value _
                Else MINRA = ""

                If Not IsDBNull(Rs5.Fields("INBRMK").Value) _
                    Then MINRB = Rs5.Fields("INBRMK").Value _
                Else MINRB = ""

                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then

                    MINAA = Rs5.Fields("OTINA").Value
                    CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else

                    MINAA = 0
                    CINAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then

                    MINAB = Rs5.Fields("OTINB").Value
                    CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else

                    MINAB = 0
                    CINAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) _
                    Then MOURA = Rs5.Fields("OUTARMK").Value _
                Else MOURA = ""

                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) _
                    Then MOURB = Rs5.Fields("OUTBRMK").Value _
                Else MOURB = ""

                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then

                    MOUAA = Rs5.Fields("OTOUTA").Value
                    COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else

                    MOUAA = 0
                    COUAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then

                    MOUAB = Rs5.Fields("OTOUTB").Value
                    COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else

                    MOUAB = 0
                    COUAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then

                    NPPAYA = Rs5.Fields("PPAIDAMT").Value
                    CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else

                    NPPAYA = 0
                    CPPAYA = ""
                End If

                If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then

                    NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                    CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                Else

                    NTNOPAY = 0
                    CTNOPAY = ""
                End If

                ' Payable is PSHAMT after the MDCNT percent discount, rounded to one decimal. Then
                ' UNTAXAMT is added, both OTIN amounts subtracted, both OTOUT amounts added and
                ' PPAIDAMT subtracted. Example: 1000 at 5% gives 950.0; with tax 47.5, OTINA 10,
                ' OTOUTA 20 and prepaid 100 the result is 907.5.
                NBEPAY = Format(Format(NTSHA * (1 - MDCNT / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")

                ' A negative result is raised to 0 before it is formatted.
                If NBEPAY < 0 Then NBEPAY = 0
                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                CDCNT = Format(MDCNT, "#0.00")

                MFT = "N"

                ' Rs4 is requeried and re-indexed for each group because the sizing loop and
                ' earlier groups leave it at EOF. If Seek finds no row for this factory and
                ' number, Rs4 is at EOF, the detail loop is skipped and only the summary prints.
                Rs4.Requery()
                Rs4.Index = "FCTYPINO"

                Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}) '191127 改為同時搜尋兩個一樣的

                If Not Rs4.EOF Then

                    Do While Not Rs4.EOF

                        ' The detail loop goes on only while rows belong to this factory and
                        ' number. Each way of closing the group ends with MoveLast and MoveNext,
                        ' which forces EOF.
                        If Rs4.Fields("PINO").Value = PKPI _
                              And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then

                            RCT = 0
                            MFT = "N"

                            ' Rect equal to 1 marks a fresh page. ClmTle is called once and Rect
                            ' is advanced so it is not called again for later rows.
                            If Rect = 1 Then
                                ClmTle()
                                Rect = Rect + 1
                            End If

                            ' A detail row needs at least two LINH of PAGEREST. Otherwise a thick
                            ' line is drawn and a new page started: the page state is reset, Pag
                            ' is counted, Rect is set back to 1 and ClmTle is called before the
                            ' row.
                            If PAGEREST >= LINH * 2 Then

                                ' Only when DORS trims to "2" is each detail row passed to FldKind
                                ' with MTIT "1" and counted in MoreRec. Otherwise detail rows only
                                ' feed the subtotal.
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
                                    MoreRec = MoreRec + 1
                                End If

                            Else

                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)

                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1

                                ClmTle()

                                Rect = Rect + 1

                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
                                    MoreRec = MoreRec + 1
                                End If

                                Rect = Rect + 1
                            End If

                            ' Each line amount is CST × PSHQTY rounded to one decimal before it is
                            ' added, so SAMT is a sum of rounded amounts. For example, 3 × 1.24 =
                            ' 3.72 adds 3.7.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            ISAMT = Format(NISAM, "###,###,##0.0")

                            SAMT = SAMT + NISAM

                            CSAMT = Format(SAMT, "###,###,##0.0")

                            ' The discount is taken on the running subtotal, not per line. For
                            ' example, SAMT 2,000 at MDCNT 5 gives a 100.0 discount and a 1,900.0
                            ' net.
                            NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")

                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            Rs4.MoveNext()

                            ' The group is closed here only when MoveNext reaches EOF. A following
                            ' row that does not match is handled by the Else branch below.
                            If Not Rs4.EOF Then
                            Else
                                ' Closing a group needs four LINH of space. The subtotal is
                                ' emitted with MTIT "2" below a thinner line (DrawWidth 3), after
                                ' a page break if space is short.
                                If PAGEREST >= LINH * 4 Then

                                    Rect = Rect + 1

                                    Printer.DrawWidth = 3

                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    MTIT = "2"
                                    FldKind()
                                Else

                                    Printer.DrawWidth = 4

                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)

                                    Printer.NewPage()
                                    PAGEREST = PAGEHIGH
                                    CY = 400
                                    CX = 400
                                    Pag = Pag + 1
                                    Rect = 1

                                    ClmTle()

                                    Rect = Rect + 1
                                    Rect = Rect + 1

                                    Printer.DrawWidth = 3

                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)

                                    MTIT = "2"
                                    FldKind()
                                End If

                                ' The group's figures roll into the header totals. The OTIN and
                                ' OTOUT amounts are zeroed after being added, so they count once
                                ' per header.
                                TAMT = TAMT + SAMT
                                TTINVA = TTINVA + NTINVA
                                TTNETA = TTNETA + NUNETA
                                MTTAXA = MTTAXA + NTAXA
                                TBEPAY = TBEPAY + NBEPAY

                                CTAMT = Format(TAMT, "###,###,##0.0")

                                TINAMT = TINAMT + MINAA + MINAB
                                TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0

                                SAMT = 0

                                ' Moving to the last record and then past it forces EOF, which
                                ' ends the detail loop after one subtotal.
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        Else
                            ' Reached when the next Rs4 row belongs to another factory or number.
                            ' This close needs five LINH of space and emits the subtotal with MTIT
                            ' "2", like the EOF case.
                            RCT = 1
                            MFT = "N"

                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If

                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If

                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)

                                MTIT = "2"
                                FldKind()
                            End If

                            ' The totals are rolled up and reset exactly as in the EOF close
                            ' above.
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                            SAMT = 0

                            Rs4.MoveLast()
                            Rs4.MoveNext()

                        End If
                    Loop
                End If

                ' The header totals are formatted as strings before the summary is emitted with
                ' MTIT "3".
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")

                ' The summary needs two LINH. Otherwise it goes at the top of a new page, after
                ' the column titles.
                If PAGEREST >= LINH * 2 Then

                    MTIT = "3"
                    FldKind()
                Else

                    Printer.DrawWidth = 4

                    Printer.Line(FldPnt1, CY, FldPnt9, CY)

                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    CY = 400
                    CX = 400
                    Pag = Pag + 1
                    Rect = 1
                    ClmTle()
                    Rect = Rect + 1
                    MTIT = "3"
                    FldKind()
                End If

                ' All totals are reset so the next header starts from zero.
                TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
                TINAMT = 0 : TOUAMT = 0

                ' OFA and OPKPI keep the header just finished.
                OFA = Rs5.Fields("CODE").Value
                OPKPI = Rs5.Fields("PINUMBER").Value
                ' MoveLast then MoveNext leaves Rs5 at EOF, so the outer loop stops after this
                ' final group.
                Rs5.MoveLast()

                Rs5.MoveNext()

            Else

                ' This branch does the same loading and payable calculation as the final-record
                ' branch, so any change to either must be made in both.
                ExpTableStru.MFA = Rs5.Fields("CODE").Value

                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If

                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value   'Rs5的PKNO = 1,2,3,,,

                RCT = 0

                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    If Not IsDBNull(Rs5.Fields("SNME").Value) AndAlso Trim(Rs5.Fields("SNME").Value) <> "" _
                         Then MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value _
                  Else MSNM = Rs5.Fields("CODE").Value

                End If

                ' As above, a null discount counts as 0%, so NBEPAY and NSDNTAM use the full
                ' amount.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) _
                        Then MDCNT = Rs5.Fields("DSCNT").Value _
                Else MDCNT = 0

                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) _
                        Then NTSHA = Rs5.Fields("PSHAMT").Value _
                Else NTSHA = 0

                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    NTAXA = Rs5.Fields("UNTAXAMT").Value
                    CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    Else
                        If Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 _
                            Then CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0") _
                        Else CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                    End If
                Else
                    CTXPT = ""
                End If

                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) _
                    Then NUNETA = Rs5.Fields("UNNETAMT").Value _
                Else NUNETA = 0

                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) _
                    Then NTINVA = Rs5.Fields("UNINVAMT").Value _
                Else NTINVA = 0
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then
                    NAVRS = Rs5.Fields("ADVREST").Value
                    CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If

                If Not IsDBNull(Rs5.Fields("INARMK").Value) _
                    Then MINRA = Rs5.Fields("INARMK").Value _
                Else MINRA = ""

                If Not IsDBNull(Rs5.Fields("INBRMK").Value) _
                    Then MINRB = Rs5.Fields("INBRMK").Value _
                Else MINRB = ""

                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    MINAA = Rs5.Fields("OTINA").Value
                    CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else

                    MINAA = 0
                    CINAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    MINAB = Rs5.Fields("OTINB").Value
                    CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else

                    MINAB = 0
                    CINAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) _
                    Then MOURA = Rs5.Fields("OUTARMK").Value _
                Else MOURA = ""

                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) _
                    Then MOURB = Rs5.Fields("OUTBRMK").Value _
                Else MOURB = ""

                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    MOUAA = Rs5.Fields("OTOUTA").Value
                    COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else

                    MOUAA = 0
                    COUAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    MOUAB = Rs5.Fields("OTOUTB").Value
                    COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else

                    MOUAB = 0
                    COUAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then

                    NPPAYA = Rs5.Fields("PPAIDAMT").Value
                    CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else

                    NPPAYA = 0
                    CPPAYA = ""
                End If

                If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then
                    NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                    CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If

                ' Payable is worked out the same way as for the final group and also raised to 0
                ' when negative.
                NBEPAY = Format(Format(NTSHA * (1 - MDCNT / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")

                If NBEPAY < 0 Then NBEPAY = 0
                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                CDCNT = Format(MDCNT, "#0.00")

                MFT = "N"

                ' Rs4 is sought again for this header's factory and number. An empty result skips
                ' straight to the summary.
                Rs4.Requery()
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}) '191127 改為同時搜尋兩個一樣的

                If Not Rs4.EOF Then
                    Do While Not Rs4.EOF
                        If Rs4.Fields("PINO").Value = PKPI _
                              And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                            RCT = 0
                            MFT = "N"
                            If Rect = 1 Then
                                ClmTle()
                                Rect = Rect + 1
                            End If

                            ' Detail rows follow the same two-LINH page check and the same DORS
                            ' rule as the final group.
                            If PAGEREST >= LINH * 2 Then

                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
                                    MoreRec = MoreRec + 1
                                End If

                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                ClmTle()
                                Rect = Rect + 1

                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                                Rect = Rect + 1
                            End If

                            ' Rounded line amounts are added into SAMT, and the discount and net
                            ' are taken on the running subtotal.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            ISAMT = Format(NISAM, "###,###,##0.0")

                            SAMT = SAMT + NISAM

                            CSAMT = Format(SAMT, "###,###,##0.0")

                            NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")

                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")

                            Rs4.MoveNext()

                            If Not Rs4.EOF Then
                            Else
                                ' At EOF the subtotal closes with the same four-LINH rule.
                                If PAGEREST >= LINH * 4 Then
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    MTIT = "2"
                                    FldKind()
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    Printer.NewPage()
                                    PAGEREST = PAGEHIGH
                                    CY = 400
                                    CX = 400
                                    Pag = Pag + 1
                                    Rect = 1
                                    ClmTle()
                                    Rect = Rect + 1
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)

                                    MTIT = "2"
                                    FldKind()
                                End If

                                TAMT = TAMT + SAMT
                                TTINVA = TTINVA + NTINVA
                                TTNETA = TTNETA + NUNETA
                                MTTAXA = MTTAXA + NTAXA
                                TBEPAY = TBEPAY + NBEPAY

                                CTAMT = Format(TAMT, "###,###,##0.0")
                                TINAMT = TINAMT + MINAA + MINAB
                                TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0

                                SAMT = 0
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        Else
                            RCT = 1
                            MFT = "N"

                            ' A non-matching next row closes the group with the five-LINH rule.
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If

                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                ClmTle()
                                Rect = Rect + 1

                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If

                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)

                                MTIT = "2"
                                FldKind()

                            End If

                            ' The totals are rolled up, the per-header amounts zeroed and the
                            ' detail loop forced to EOF, as in the EOF close.
                            TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY : CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                            SAMT = 0
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If

                    Loop
                End If

                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")

                ' Unlike the final group, this summary is followed by one more LINH of spacing and
                ' a thick separator line, with PAGEREST lowered to match.
                If PAGEREST >= LINH * 2 Then

                    MTIT = "3"
                    FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                Else
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    CY = 400
                    CX = 400
                    Pag = Pag + 1
                    Rect = 1
                    ClmTle()
                    Rect = Rect + 1
                    MTIT = "3"
                    FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                End If


                TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
                TINAMT = 0 : TOUAMT = 0
                OFA = Rs5.Fields("CODE").Value
                OPKPI = Rs5.Fields("PINUMBER").Value
                ' MFT is cleared between groups, and MoveNext advances to the next header in
                ' CODEPINO order.
                MFT = ""
                Rs5.MoveNext()
            End If

        Loop

        ' After all groups, the batch totals line is printed in a fixed 12-point font at FldPnt1.
        Printer.FontName = "標楷體"
        Printer.FontSize = 12

        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY
        ' AllNetAmt, AllTaxAmt and AllTtlAmt are printed as they stand; this method does not
        ' compute them.
        Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & _
        "本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))
        ' Extra spacing of 50 beyond one LINH separates the totals from the page-count line.
        CY = CY + LINH + 50
        XFont = New System.Drawing.Font("標楷體", 11)

        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        ' The page count is right-aligned at FldPnt9 minus 150. Its width is measured in the
        ' 11-point font and multiplied by 15, as for the columns.
        Printer.CurrentX = (FldPnt9 - 150) - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
        ' EndDoc runs after the last line is drawn. CloseRsConn follows only once printing is
        ' done, then the user is told, the form closes and EXPALL is shown.
        Printer.EndDoc()
        CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()
        EXPALL.Show()

    End Sub


End Class
