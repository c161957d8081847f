' Prints an amount report and sizes its columns to fit before printing anything. First it measures
' every Rs4 row at a starting font size and computes twelve column widths and an even margin
' (EaMLen). Then it walks Rs5 by CODE. For each Rs5 row it calls OpenFaAcnt, reads one matching
' Rs7 row to get discount, tax, adjustment and paid amounts, and works out the amount still to
' pay. Next it scans the Rs4 rows for that factory and PI and prints them through ClmTle and
' FldKind, breaking pages when needed. A totals line is printed each time CODE changes and after
' the last row; the page-count footer closes the job and the form hands back to EXPALL.
Imports System.Data.OleDb
Imports adodb
Imports ADOX

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    Public Sub AmtPrtHKS()
        Call ControlHide()
        Me.Refresh()
        ' Starting font size for the fitting loop below; each pass that leaves too little spare
        ' width lowers it by one.
        FONTSZ = 11
        DifLen = 0
        ' Sizing loop: it repeats while the spare width left on the line is under 15, and each
        ' pass re-measures every Rs4 row. DifLen starts at 0 so the first pass always runs.
        Do While DifLen < 15
            ' Column maxima, running sums and PIRECNO are cleared on each pass, so a pass keeps
            ' only widths measured at that pass's font size.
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
            FldLen12 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            TAMT = 0
            SAMT = 0
            PIRECNO = 1
            ' The pass starts from the first Rs4 row and runs to EOF. Rs4 is repositioned with
            ' Requery/Seek later, so reading it here does not disturb the printing scan.
            Rs4.MoveFirst()
            Do While Not Rs4.EOF
                ' Each column keeps the widest measured value seen across all rows, scaled by 15.
                ' Routing the number through a TextBox's Text and CDbl is how the width reaches
                ' the FldLen variables.
                Text61.Text = g.MeasureString("[報號.]" & Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                Text62.Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If
                Text63.Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If
                ' Text56 picks the source of the fourth column: "2" uses OURNBR, "3" uses PINBR,
                ' "4" uses FCTYNBR, and any other value, including blank, uses NBR.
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
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If
                Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If
                ' The unit cost is measured at three decimals. MQUP keeps the same rounded value,
                ' so the line amount below is sized from the cost as printed.
                Text68.Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                MQUP = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000"))
                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If
                Text69.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then
                    FldLen9 = CDbl(Text69.Text)
                End If
                ' Line amount is quantity times the rounded unit cost, measured at two decimals.
                ' Example: PSHQTY 120 and CST 3.4567 give MQUP 3.457, and 120 × 3.457 = 414.84.
                Text610.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text610.Text) > FldLen10 Then
                    FldLen10 = CDbl(Text610.Text)
                End If
                Text611.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text611.Text) > FldLen11 Then
                    FldLen11 = CDbl(Text611.Text)
                End If
                ' SAMT runs across all rows of the pass, so FldLen12 ends up as the width of the
                ' largest running total. That width is normally the final sum, formatted with
                ' thousands separators.
                SAMT = SAMT + (MQUP * Rs4.Fields("PSHQTY").Value)
                Text612.Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text612.Text) > FldLen12 Then
                    FldLen12 = CDbl(Text612.Text)
                End If
                Rs4.MoveNext()
            Loop
            ' TtlWidth is the space taken by all twelve columns, without gaps.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' Spare width is the fixed line width 10773 minus the columns and a 20-unit allowance.
            ' Example: TtlWidth 9000 gives DifLen 1753.
            DifLen = 10773 - TtlWidth - 20
            ' When enough space is left, it is spread as EaMLen on both sides of eight separated
            ' columns. Example: Int(1753 / 8 / 2) = Int(109.56) = 109. Otherwise the font is
            ' reduced and the loop measures again.
            If DifLen >= 16 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' Column layout: each FldPnt is a separator position and each FldChr a text start. Each
        ' start is the previous separator + 2 (3 for the first) + EaMLen, and the next separator
        ' is start + FldLen + EaMLen. Example: EaMLen 109 and FldLen1 1500 give FldChr1 512 and
        ' FldPnt2 2121.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' Columns 5/6, 7/8, 9/10 and 11/12 are pairs that share one separated cell. The first
        ' start drops the 2-unit gap, and the second column follows only 2 units after the first,
        ' with no separator between them.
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
        ' FldPnt9 is the right edge; every horizontal rule below is drawn from FldPnt1 to FldPnt9.
        FldPnt9 = FldChr12 + FldLen12 + EaMLen
        ' PAGEREST starts at the full page height and is checked against multiples of LINH before
        ' each block is printed. Every page break sets it back to PAGEHIGH and CX/CY back to 400.
        PAGEHIGH = 13800
        PAGEREST = PAGEHIGH
        CX = 400
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        Rect = 1
        Pag = 1
        ' Per-PI and per-group accumulators are cleared, because the sizing pass left SAMT holding
        ' a running total.
        SAMT = 0
        TAMT = 0
        TTINVA = 0
        TTNETA = 0
        MTTAXA = 0
        TBEPAY = 0
        TINAMT = 0
        TOUAMT = 0
        MoreRec = 1
        MFT = " "
        EXT = " "
        ' Rs5 is refreshed and read in CODE order, so rows of the same CODE arrive together and a
        ' change of CODE marks a group boundary.
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        ' OFA holds the CODE of the current group. The sentinel CODE "ZZZZZZZZ" is stored as empty
        ' text.
        If OFA = "ZZZZZZZZ" Then OFA = ""
        Do While Not Rs5.EOF
            MFA = Rs5.Fields("CODE").Value
            ' For the sentinel CODE, MFA becomes empty (used to seek Rs4) while ACFA keeps the
            ' sentinel, so the name chosen later can tell this case apart.
            If Trim(MFA) = "ZZZZZZZZ" Then
                MFA = ""
                ACFA = "ZZZZZZZZ"
            Else
                ACFA = MFA
            End If
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            RCT = 0
            ' OpenFaAcnt is called anew for every Rs5 row, because Rs7 and Conn7 are closed at the
            ' end of each iteration.
            Call OpenFaAcnt()
            Rs7.Requery()
            Rs7.Index = "PINUMBER"
            ' Rs7 is positioned at the first PINUMBER equal to PKPI. The loop then looks for the
            ' row whose PKNO also matches.
            Rs7.Seek(PKPI)
            If Not Rs7.EOF Then
                While Not Rs7.EOF
                    ' On a match, every amount is read with NULL treated as 0 (or empty text for
                    ' the display copy). Afterwards the cursor is pushed past the end so only this
                    ' first matching row is used.
                    If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                        ' With the sentinel CODE a fixed name is used. Otherwise the name is SNME
                        ' followed by CODE, or CODE alone when SNME is NULL or blank.
                        If ACFA = "ZZZZZZZZ" Then
                            MSNM = "無工廠"
                        Else
                            If Not IsDBNull(Rs7.Fields("SNME").Value) AndAlso Trim(Rs7.Fields("SNME").Value) <> "" Then
                                MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value
                            Else
                                MSNM = Rs7.Fields("CODE").Value
                            End If
                        End If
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
                        ' Display precision shrinks as UNPCNT grows. Above 9999 there are no
                        ' decimals (12345.6 → "12346"), from 1000 to 9999 one decimal (1234.56 →
                        ' "1234.6"), and otherwise two decimals.
                        If Not IsDBNull(Rs7.Fields("UNPCNT").Value) Then
                            If Rs7.Fields("UNPCNT").Value > 9999 Then
                                CTXPT = Format(Rs7.Fields("UNPCNT").Value, "#####0")
                            Else
                                If Rs7.Fields("UNPCNT").Value < 10000 And Rs7.Fields("UNPCNT").Value > 999 Then
                                    CTXPT = Format(Rs7.Fields("UNPCNT").Value, "###0.0")
                                Else
                                    CTXPT = Format(Rs7.Fields("UNPCNT").Value, "##0.00")
                                End If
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
                        ' Amount still to pay is the PSHAMT after the DSCNT percent discount,
                        ' rounded to 0.1, plus tax, minus OTINA and OTINB, plus OTOUTA and OTOUTB,
                        ' minus PPAIDAMT. Example: 1000 at 5% gives 950.0; +47.5 −100 +20 −500
                        ' gives 417.5. The inner Format string becomes a number again when it is
                        ' added.
                        NBEPAY = Format(Format(NTSHA * (1 - (MDCNT / 100)), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                        ' An overpaid balance is printed as 0, not as a negative amount.
                        If NBEPAY < 0 Then NBEPAY = 0
                        CBEPAY = Format(NBEPAY, "###,###,##0.0")
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        ' Once Rs7 has moved past rows for PKPI without finding PKNO, every amount
                        ' is cleared, MFA is used as the name, and the scan ends.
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
                            Rs7.MoveNext()
                        End If
                    End If
                End While
            Else
                ' The Seek found no row at all, so the same cleared values are used.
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
            ' Rs7 and its connection are closed here every time, and the next iteration reopens
            ' them through OpenFaAcnt.
            Rs7.Close()
            Conn7.Close()
            ' CDCNT is the discount percent shown with two decimals.
            CDCNT = Format(MDCNT, "#0.00")
            MFT = "N"
            Rs4.Requery()
            ' Rs4 is reread in factory/PI order and positioned at the first row of this factory.
            ' Rows of one factory and PI are contiguous, which the look-ahead below relies on.
            Rs4.Index = "FCTYPINO"
            Rs4.Seek(MFA)
            If Not Rs4.EOF Then
                Do While Not Rs4.EOF
                    ' Only rows for the current factory and PI are printed. Other rows of the same
                    ' factory are skipped, and the first row of another factory ends the scan.
                    If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                        ' One-row look-ahead decides whether this is the last row for the PI. If
                        ' the next row has the same PI and factory, RCT is 0; otherwise RCT is 1.
                        ' MFT is "Y" when the same factory continues with a different PI, and "N"
                        ' when the factory changes. At EOF, LASTREC is set to "Y".
                        Rs4.MoveNext()
                        If Not Rs4.EOF Then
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
                            ' The cursor returns to the current row so its values are read below.
                            Rs4.MovePrevious()
                        Else
                            LASTREC = "Y"
                            RCT = 1
                            Rs4.MovePrevious()
                        End If
                        ' Row amount is CST × PSHQTY rounded to 0.1 and added to SAMT. The
                        ' discount is SAMT × MDCNT / 100, and the net is SAMT minus that discount.
                        ' Example: SAMT 2000 with MDCNT 5 gives discount 100.0 and net 1900.
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                        ISAMT = Format(NISAM, "###,###,##0.0")
                        SAMT = SAMT + NISAM
                        CSAMT = Format(SAMT, "###,###,##0.0")
                        NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                        CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                        NSNETAM = SAMT - NSDNTAM
                        CSNETAM = Format(NSNETAM, "###,###,##0.0")
                        ' Column titles are printed once per page: Rect is 1 only at the start and
                        ' right after each page break.
                        If Rect = 1 Then
                            Call ClmTle()
                            Rect += 1
                        End If
                        ' On the last row of a PI, a summary block is printed that needs room for
                        ' five lines, or a new page is started first. MTIT "1" is used when DORS
                        ' is "2" and "1-0" otherwise, followed by a rule and MTIT "2".
                        If RCT = 1 Then
                            If PAGEREST >= (LINH * 5) Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Call FldKind()
                                MoreRec = MoreRec + 1
                                Rect += 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            Else
                                ' Page break: a heavier rule closes the page, page state is reset,
                                ' titles are reprinted, and then the same block is printed on the
                                ' new page.
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect += 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Call FldKind()
                                MoreRec = MoreRec + 1
                                Rect += 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            End If
                            ' The PI's sums are added to the group totals. The in/out adjustments
                            ' and SAMT are then cleared so each PI contributes them only once.
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0
                            MINAB = 0
                            MOUAA = 0
                            MOUAB = 0
                            SAMT = 0
                        Else
                            ' On a row that is not the last of its PI, a detail line is printed
                            ' only when DORS is "2". Otherwise the row only adds to SAMT, although
                            ' a page break can still happen when less than one line is left.
                            If PAGEREST >= LINH Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    Call FldKind()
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
                                Call ClmTle()
                                Rect += 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                                Rect += 1
                            End If
                        End If
                        ' After the last Rs4 row, the cursor is moved past the end so the Do While
                        ' stops, because a MoveNext from the row stepped back to would revisit it.
                        If LASTREC <> "Y" Then
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    Else
                        If Rs4.Fields("FCTY").Value = MFA Then
                            Rs4.MoveNext()
                        Else
                            ' The first row of another factory ends the scan, and the per-PI
                            ' amounts are cleared so nothing carries into the next Rs5 row.
                            SAMT = 0
                            MINAA = 0
                            MINAB = 0
                            MOUAA = 0
                            MOUAB = 0
                            MFT = " "
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    End If
                Loop
            End If
            ' After each Rs5 row, the next row's CODE is compared with OFA. A change closes the
            ' current group with a totals line (MTIT "3").
            Rs5.MoveNext()
            If Not Rs5.EOF Then
                If Rs5.Fields("CODE").Value <> OFA Then
                    CTINVA = Format(TTINVA, "###,###,##0.0")
                    CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0")
                    COUAMT = Format(TOUAMT, "###,###,##0.0")
                    ' The totals line needs room for two lines, or a page break with titles comes
                    ' first. A heavy rule is then drawn one line below, and PAGEREST and CY are
                    ' advanced by LINH.
                    If PAGEREST >= (LINH * 2) Then
                        MTIT = "3"
                        Call FldKind()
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
                        Call ClmTle()
                        Rect += 1
                        MTIT = "3"
                        Call FldKind()
                        Printer.DrawWidth = 4
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    End If
                    ' Group totals are cleared and OFA moves to the new CODE, so the next group
                    ' starts from zero.
                    TAMT = 0
                    TTINVA = 0
                    TTNETA = 0
                    MTTAXA = 0
                    TBEPAY = 0
                    TINAMT = 0
                    TOUAMT = 0
                    OFA = Rs5.Fields("CODE").Value
                Else
                End If
                MFT = " "
            Else
                ' At the end of Rs5, the cursor is moved back to the last row so its CODE can be
                ' read, and the last group's totals are printed. The MoveLast/MoveNext pair that
                ' follows ends the outer loop.
                Rs5.MoveLast()
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")
                If PAGEREST >= (LINH * 2) Then
                    MTIT = "3"
                    Call FldKind()
                Else
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    CY = 400
                    CX = 400
                    Pag = Pag + 1
                    Rect = 1
                    Call ClmTle()
                    Rect += 1
                    MTIT = "3"
                    Call FldKind()
                End If
                TAMT = 0
                TTINVA = 0
                TTNETA = 0
                MTTAXA = 0
                TBEPAY = 0
                TINAMT = 0
                TOUAMT = 0
                OFA = Rs5.Fields("CODE").Value
                Rs5.MoveLast()
                Rs5.MoveNext()
            End If
        Loop
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        ' The footer text is right-aligned at 150 units inside FldPnt9, using its measured width
        ' scaled by 15, and a closing rule is drawn one line below.
        Printer.CurrentX = FldPnt9 - 150 - g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
        Printer.EndDoc()

        ' Recordsets are released and the user is told printing is done. The form then closes and
        ' control passes back to EXPALL, which is enabled and shown again.
        Call CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()
        EXPALL.Enabled = True
        EXPALL.Show()
    End Sub
End Class
