' Prints an amount report on the form's Printer in two phases. AmtSimple first walks every Rs4 row
' to find the widest text of each of twelve columns. It repeats that pass with a smaller FONTSZ
' until the widths fit the page, then turns the spare width into the margins that fix each
' column's left edge. It then walks Rs5 in CODE order, takes one matching Rs7 row per record for
' discount, tax and other in/out amounts, and prints the Rs4 rows of that factory and import
' number through ClmTle and FldKind. MTIT, CY, PAGEREST, Rect and the formatted amount strings are
' set before those calls; a subtotal prints whenever CODE changes, and a page-count footer ends
' the job.
Partial Public Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    Sub AmtSimple()
        ControlHide()
        Refresh()
        ' FONTSZ starts at 11, and DifLen is zeroed so the fitting loop runs at least once.
        FONTSZ = 11
        DifLen = 0
        ' Each pass re-measures every Rs4 row with all widths reset to zero, and stops once the
        ' spare width DifLen reaches 15; while the spare width is under 16, FONTSZ drops by one
        ' before the next pass.
        While DifLen < 15
            FldLen1 = 0
            FldLen2 = 0
            FldLen3 = 0
            FldLen4 = 0
            FldLen5 = 0
            FldLen6 = 0
            FldLen7 = 0
            FldLen8 = 0
            FldLen9 = 0
            FldLen10 = 0
            FldLen11 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            SAMT = 0
            FldLen12 = 0
            PIRECNO = 1
            Rs4.MoveFirst()
            While Not Rs4.EOF
                ' Widths are measured with g and XFont and multiplied by 15 so they compare with
                ' the 10773 page width used below; each FldLen keeps the largest width seen over
                ' all Rs4 rows. The factory column is measured with a fixed heading text appended,
                ' so it is never narrower than that heading plus the code.
                Text61.Text = g.MeasureString(Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text) ' 工廠代
                Text62.Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text) ' 廠商PO NO
                Text63.Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text) ' SKD CKD
                ' Text56 picks the field for the fourth column: "2" OURNBR, "3" PINBR, "4"
                ' FCTYNBR, anything else NBR.
                If Trim(Text56.Text) = "2" Then
                    Text64.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                Else
                    If Trim(Text56.Text) = "3" Then
                        Text64.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    Else
                        If Trim(Text56.Text) = "4" Then
                            Text64.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                        Else
                            Text64.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                        End If
                    End If
                End If
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text) '合約,編號
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text) '台股數
                Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text) '單位
                ' The three currency columns hold the fixed text "NT$", so their widths are the
                ' same for every row.
                Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text) '單位
                Text68.Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                ' MQUP is the unit price rounded to three decimals, and both the amount column and
                ' SAMT use that rounded price; CST 12.34567 becomes 12.346, and with PSHQTY 3 the
                ' amount text is 37.04.
                MQUP = Format(Rs4.Fields("CST").Value, "#####0.000") ' 單價
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text) '單價
                Text69.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text) '單位
                Text610.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text) '金額
                Text611.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text) '單位
                ' SAMT here is a running sum over all rows, so FldLen12 is sized for the widest
                ' running total seen; it is zeroed again before printing starts.
                SAMT = SAMT + MQUP * Rs4.Fields("PSHQTY").Value
                Text612.Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text) '總合
                Rs4.MoveNext()
            End While

            ' Example: if the twelve widths sum to 9153, DifLen = 10773 - 9153 - 20 = 1600, which
            ' is at least 16, so EaMLen = Int(1600 / 8 / 2) = 100 and the loop ends.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            DifLen = 10773 - TtlWidth - 20
            If DifLen >= 16 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                FONTSZ = FONTSZ - 1
            End If
        End While

        ' Columns are laid out left to right from 400: each FldPnt is a column boundary, its text
        ' start FldChr sits 2 or 3 units right of it plus one EaMLen margin, and the next boundary
        ' follows the measured width plus another EaMLen. With EaMLen 100 and FldLen1 900, FldChr1
        ' = 503 and FldPnt2 = 1503. FldPnt1 and FldPnt9 are the ends of every horizontal rule
        ' drawn below.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' Quantity and unit, and each "NT$" with its amount, are packed as pairs: the second text
        ' of a pair starts only 2 units after the first one's width, with no margin or boundary
        ' between them.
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

        ' PAGEREST is the height still free on the page; every page-break branch below resets it
        ' to PAGEHIGH and moves the pen back to (400, 400).
        PAGEHIGH = 13800 '單位緯
        PAGEREST = PAGEHIGH
        CX = 400 '單位經
        CY = 400 '單位緯

        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0 '實線

        ' The sums used by the measuring pass are zeroed so printing starts from clean totals;
        ' Rect = 1 means column titles are still due on the current page.
        Rect = 1 : Pag = 1 : SAMT = 0 : TAMT = 0 : TTINVA = 0 : TTNETA = 0
        MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
        MFT = " " : EXT = " "

        ' OFA holds the CODE of the current subtotal group, with the marker value ZZZZZZZZ kept as
        ' an empty string.
        Rs5.Requery() : Rs5.Index = "CODE" : Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        If OFA = "ZZZZZZZZ" Then OFA = ""

        While Not Rs5.EOF
            MFA = Rs5.Fields("CODE").Value
            ' For the marker code, MFA becomes empty so Rs4 is searched for rows with an empty
            ' factory, while ACFA keeps the marker so the no-factory label is chosen in the Rs7
            ' step.
            If Trim(MFA) = "ZZZZZZZZ" Then
                MFA = ""
                ACFA = "ZZZZZZZZ"
            Else
                ACFA = MFA
            End If
            PKPI = Rs5.Fields("PINUMBER").Value '進口單號
            PKBT = Rs5.Fields("PKNO").Value '採購單號
            RCT = 0

            ' OpenFaAcnt is called before Rs7 is requeried; Rs7 and Conn7 are closed again once
            ' this Rs5 record's Rs7 step is finished.
            OpenFaAcnt()


            Rs7.Requery() : Rs7.Index = "PINUMBER" : Rs7.Seek(PKPI, ADODB.SeekEnum.adSeekFirstEQ) '抓第一筆進口資料

            If Not Rs7.EOF Then
                While Not Rs7.EOF
                    ' Only the first Rs7 row whose PKNO and PINUMBER both match is used, after
                    ' which the recordset is pushed to EOF. A row with another PINUMBER means the
                    ' seek range is over, so values fall back to zeros and empty strings and the
                    ' loop ends the same way; rows with the same PINUMBER but another PKNO are
                    ' skipped.
                    If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                        If ACFA = "ZZZZZZZZ" Then
                            MSNM = "無工廠"
                        Else
                            ' The label is SNME followed by CODE when SNME has text, otherwise
                            ' CODE alone.
                            If Not IsDBNull(Rs7.Fields("SNME").Value) AndAlso Trim(Rs7.Fields("SNME").Value) <> "" Then
                                MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value
                            Else
                                MSNM = Rs7.Fields("CODE").Value
                            End If
                        End If
                        ' Each null Rs7 amount becomes 0 and its display string empty, so a
                        ' missing value prints blank and adds nothing to the sums.
                        If Not IsDBNull(Rs7.Fields("DSCNT").Value) Then
                            MDCNT = Rs7.Fields("DSCNT").Value
                        Else
                            MDCNT = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("PSHAMT").Value) Then
                            NTSHA = Rs7.Fields("PSHAMT").Value
                        Else
                            NTSHA = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("UNTAXAMT").Value) Then
                            NTAXA = Rs7.Fields("UNTAXAMT").Value
                            CTAXA = Format(Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            NTAXA = 0
                            CTAXA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("UNPCNT").Value) Then
                            ' UNPCNT gets fewer decimals as it grows: 12345.6 prints "12346",
                            ' 1234.56 prints "1234.6", 12.3456 prints "12.35"; values of 999 or
                            ' less, negatives included, take the two-decimal branch.
                            If Rs7.Fields("UNPCNT").Value > 9999 Then
                                CTXPT = Format(Rs7.Fields("UNPCNT").Value, "#####0")
                            ElseIf Rs7.Fields("UNPCNT").Value < 10000 And Rs7.Fields("UNPCNT").Value > 999 Then
                                CTXPT = Format(Rs7.Fields("UNPCNT").Value, "###0.0")
                            Else
                                CTXPT = Format(Rs7.Fields("UNPCNT").Value, "##0.00")
                            End If
                        Else
                            CTXPT = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("UNNETAMT").Value) Then
                            NUNETA = Rs7.Fields("UNNETAMT").Value
                        Else
                            NUNETA = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("UNINVAMT").Value) Then
                            NTINVA = Rs7.Fields("UNINVAMT").Value
                        Else
                            NTINVA = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("ADVREST").Value) Then
                            NAVRS = Rs7.Fields("ADVREST").Value
                            CAVRS = Format(Rs7.Fields("ADVREST").Value, "###,###,##0.0")
                        Else
                            NAVRS = 0
                            CAVRS = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("INARMK").Value) Then
                            MINRA = Rs7.Fields("INARMK").Value
                        Else
                            MINRA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("INBRMK").Value) Then
                            MINRB = Rs7.Fields("INBRMK").Value
                        Else
                            MINRB = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OTINA").Value) Then
                            MINAA = Rs7.Fields("OTINA").Value
                            CINAA = Format(Rs7.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            MINAA = 0
                            CINAA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OTINB").Value) Then
                            MINAB = Rs7.Fields("OTINB").Value
                            CINAB = Format(Rs7.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            MINAB = 0
                            CINAB = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OUTARMK").Value) Then
                            MOURA = Rs7.Fields("OUTARMK").Value
                        Else
                            MOURA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OUTBRMK").Value) Then
                            MOURB = Rs7.Fields("OUTBRMK").Value
                        Else
                            MOURB = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OTOUTA").Value) Then
                            MOUAA = Rs7.Fields("OTOUTA").Value
                            COUAA = Format(Rs7.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            MOUAA = 0
                            COUAA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OTOUTB").Value) Then
                            MOUAB = Rs7.Fields("OTOUTB").Value
                            COUAB = Format(Rs7.Fields("OTOUTB").Value, "###,###,##0.0")
                        Else
                            MOUAB = 0
                            COUAB = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("PPAIDAMT").Value) Then
                            NPPAYA = Rs7.Fields("PPAIDAMT").Value
                            CPPAYA = Format(Rs7.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            NPPAYA = 0
                            CPPAYA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("NOPAYAMT").Value) Then
                            NTNOPAY = Rs7.Fields("NOPAYAMT").Value
                            CTNOPAY = Format(Rs7.Fields("NOPAYAMT").Value, "###,###,##0.0")
                        Else
                            NTNOPAY = 0
                            CTNOPAY = ""
                        End If
                        ' NTSHA less MDCNT percent, rounded to one decimal, plus NTAXA, minus both
                        ' other-in amounts, plus both other-out amounts, minus the prepaid amount,
                        ' floored at zero. With NTSHA 10000, MDCNT 5, NTAXA 500, MINAA 200, MOUAA
                        ' 100, NPPAYA 3000 and the rest 0: 9500.0 + 500 - 200 + 100 - 3000 =
                        ' 6900.0.
                        NBEPAY = Format((Format(NTSHA * (1 - (MDCNT) / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA), "#######0.0")
                        If NBEPAY < 0 Then NBEPAY = 0
                        CBEPAY = Format(NBEPAY, "###,###,##0.0")
                        Rs7.MoveLast() : Rs7.MoveNext() '只印一筆運費P/O
                    Else
                        If Rs7.Fields("PINUMBER").Value <> PKPI Then
                            ' These are the same defaults as when the seek finds nothing, so the
                            ' record prints its factory code MFA with zero amounts.
                            MDCNT = 0 : MSNM = MFA : NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = "" : NUNETA = 0 : NTINVA = 0
                            MINRA = "" : MINRB = "" : MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = "" : MOURA = "" : MOURB = ""
                            MOUAA = 0 : MOUAB = 0 : COUAA = "" : COUAB = "" : NTNOPAY = 0 : CTNOPAY = "" : NBEPAY = 0 : CBEPAY = ""
                            Rs7.MoveLast() : Rs7.MoveNext() '只印一筆運費P/O
                        Else
                            Rs7.MoveNext() '還有同一進口單號運費PO值繼續找
                            If Rs7.EOF Then
                                MDCNT = 0 : MSNM = MFA : NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = "" : NUNETA = 0 : NTINVA = 0
                                MINRA = "" : MINRB = "" : MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = "" : MOURA = "" : MOURB = ""
                                MOUAA = 0 : MOUAB = 0 : COUAA = "" : COUAB = "" : NTNOPAY = 0 : CTNOPAY = "" : NBEPAY = 0 : CBEPAY = ""
                            End If
                        End If
                    End If
                End While
            Else 'Not Rs7.EOF
                MDCNT = 0 : MSNM = MFA : NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = "" : NUNETA = 0 : NTINVA = 0
                MINRA = "" : MINRB = "" : MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = "" : MOURA = "" : MOURB = ""
                MOUAA = 0 : MOUAB = 0 : COUAA = "" : COUAB = "" : NTNOPAY = 0 : CTNOPAY = "" : NBEPAY = 0 : CBEPAY = ""
            End If 'Not Rs7.EOF
            Rs7.Close() : Conn7.Close()
            ' CDCNT is the discount text with two decimals, e.g. 5 becomes "5.00".
            CDCNT = Format(MDCNT, "#0.00")

            MFT = "N"

            ' The seek uses MFA alone on the FCTYPINO index, landing on that factory's first row;
            ' the loop then keeps rows with PINO = PKPI and stops once FCTY changes.
            Rs4.Requery() : Rs4.Index = "FCTYPINO" : Rs4.Seek(MFA, ADODB.SeekEnum.adSeekFirstEQ)
            If Not Rs4.EOF Then
                While Not Rs4.EOF
                    If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                        ' The next row is peeked and the cursor moved back to learn whether this
                        ' row closes its PINO group. RCT = 1 when the next row has another PINO or
                        ' FCTY or there is none; MFT becomes "Y" only when the same factory
                        ' continues with another PINO. LASTREC = "Y" records that the peek hit
                        ' EOF.
                        Rs4.MoveNext()
                        If Rs4.EOF Then
                            LASTREC = "Y"
                            RCT = 1
                            Rs4.MovePrevious()
                        Else
                            LASTREC = "N"
                            If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                                RCT = 0
                                MFT = "N"
                            Else
                                If Rs4.Fields("FCTY").Value = MFA Then
                                    RCT = 1
                                    MFT = "Y"
                                Else
                                    RCT = 1
                                    MFT = "N"
                                End If
                            End If
                            Rs4.MovePrevious()
                        End If
                        ' NISAM is CST × PSHQTY rounded to one decimal and SAMT accumulates it
                        ' over the group; the discount and net follow from SAMT and MDCNT, e.g.
                        ' SAMT 2000 with MDCNT 5 gives 100.0 and 1900.
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0") ' PSHQTY台數 / 單價 / 金額
                        ISAMT = Format(NISAM, "###,###,##0.0")
                        SAMT = SAMT + NISAM
                        CSAMT = Format(SAMT, "###,###,##0.0")

                        NSDNTAM = Format((SAMT * MDCNT / 100), "###,###,##0.0")
                        CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                        NSNETAM = SAMT - NSDNTAM
                        CSNETAM = Format(NSNETAM, "###,###,##0.0")

                        ' ClmTle runs only while Rect is 1, which holds at the start and after
                        ' each page break, so titles come before a page's first line.
                        If Rect = 1 Then
                            ClmTle() '----
                            Rect = Rect + 1
                        End If

                        ' The group's closing block needs five line heights. With room it prints
                        ' MTIT "1" (DORS "2") or "1-0", a width-3 rule, then MTIT "2". Otherwise
                        ' the page is closed with a width-4 rule, a new page starts with reset
                        ' position, page count and titles, and the same block is printed there.
                        If RCT = 1 Then
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                FldKind()
                                Rect = Rect + 1 '----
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
                                ClmTle() '----
                                Rect = Rect + 1

                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                FldKind()
                                Rect = Rect + 1 '----

                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                FldKind()

                            End If
                            ' The group's figures join the subtotal sums only here, on its last
                            ' row; then SAMT and the other in/out amounts are zeroed so the next
                            ' group starts fresh.
                            TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB : TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0
                        Else '---
                            ' Middle rows of a group print only when DORS is "2", though their
                            ' amounts still build SAMT; a row needs one line height, otherwise a
                            ' new page is started first.
                            If PAGEREST >= LINH Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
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
                                ClmTle() '----
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
                                End If
                                Rect = Rect + 1 '----
                            End If

                        End If
                        '-----------
                        If LASTREC <> "Y" Then
                            ' After the peek moved back, a row with more rows after it steps
                            ' forward, while the last row pushes Rs4 to EOF to end the loop.
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveLast() : Rs4.MoveNext() 'Rs4EOF
                        End If
                    Else
                        ' For a non-matching row, another factory means this factory's rows are
                        ' over, so group values are cleared and the loop ends; the same factory
                        ' with another PINO is skipped.
                        If Rs4.Fields("FCTY").Value <> MFA Then
                            SAMT = 0 : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                            MFT = " "
                            Rs4.MoveLast() : Rs4.MoveNext() 'Rs4EOF
                        Else
                            Rs4.MoveNext()
                        End If
                    End If
                End While
            End If
            ' The next Rs5 code is read. A change from OFA prints the
            ' supplier subtotal and resets the totals.
            Rs5.MoveNext()
            If Not Rs5.EOF Then
                ' An OFA of empty string followed by CODE ZZZZZZZZ counts as the same group,
                ' matching how OFA stores that marker at the start. The subtotal needs two line
                ' heights; after it CY and PAGEREST move down one line and a width-4 rule closes
                ' the group.
                If Rs5.Fields("CODE").Value <> OFA AndAlso Not (OFA = "" AndAlso Rs5.Fields("CODE").Value = "ZZZZZZZZ") Then
                    CTINVA = Format(TTINVA, "###,###,##0.0") : CTNETA = Format(TTNETA, "###,###,##0.0") : CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0") : COUAMT = Format(TOUAMT, "###,###,##0.0")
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
                        ClmTle() '----
                        Rect = Rect + 1
                        MTIT = "3" : FldKind()
                        Printer.DrawWidth = 4
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    End If
                    ' The sums are reset and OFA takes the new CODE, so the next group starts from
                    ' zero subtotals.
                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0 : OFA = Rs5.Fields("CODE").Value
                Else

                End If
                ' MFT is cleared before the next Rs5 record whether or not a subtotal printed.
                MFT = " "
            Else
                ' The last Rs5 order has been printed. Rs5 returns to it, the final subtotal is
                ' printed and Rs5 is forced to EOF, which ends the outer loop.
                Rs5.MovePrevious()
                CTINVA = Format(TTINVA, "###,###,##0.0") : CTNETA = Format(TTNETA, "###,###,##0.0") : CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0") : COUAMT = Format(TOUAMT, "###,###,##0.0")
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
                    ClmTle() '----
                    Rect = Rect + 1
                    MTIT = "3"
                    FldKind()
                End If
                TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0 : OFA = Rs5.Fields("CODE").Value
                Rs5.MoveLast() : Rs5.MoveNext()
            End If
        End While
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        ' The page-count footer is right-aligned so its measured text ends 150 units left of
        ' FldPnt9 at the current CY, and a closing rule is drawn one line height below.
        Printer.FontSize = 11 : Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15) : Printer.CurrentY = CY : Printer.Print("共 " & Pag & " 頁  結 束")
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
        ' EndDoc ends the print job; CloseRsConn then runs, the user is told printing is done,
        ' this form closes and EXPALL is enabled and shown again.
        Printer.EndDoc()
        CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()
        EXPALL.Enabled = True
        EXPALL.Show()
    End Sub

End Class
