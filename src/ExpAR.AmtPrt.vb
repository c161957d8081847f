' Prints the amount report on the printer in two passes over shared recordsets and form-level
' fields. The first pass walks every Rs4 row and measures each column's widest text with g,
' shrinking the font until twelve columns fit the page width. It then derives rule positions
' (FldPnt) and text positions (FldChr) from those widths and the spare margin. The second pass
' walks Rs5 in CODEPINO order: for each header row it loads its amounts, seeks the matching Rs4
' detail rows by factory and PI number, and asks FldKind to print lines, subtotals and totals
' through MTIT, with ClmTle printing column titles on each page. PAGEREST, CY, Rect and Pag carry
' the page state between these calls, and the routine ends with batch totals, a page count, EndDoc
' and a return to EXPALL.
Partial Public Class ExpAR
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs4, Rs5 and g must be ready before this runs, because the sizing pass reads Rs4 from its
    ''' first row and the print pass reads Rs5 from its first and last rows; on the way out the
    ''' recordsets are closed through CloseRsConn and this form is closed.
    ''' </summary>
    Public Sub AmtPrt()
        Call ControlHide()
        ' Sizing starts at 11 point and drops one point per failed fit, so FONTSZ ends at the
        ' largest whole size up to 11 that fits.
        FONTSZ = 11
        ' DifLen starts at zero so the fitting loop below runs at least once.
        DifLen = 0
        ' The loop repeats until the measured columns leave at least 16 units spare.
        Do While DifLen < 16        '--印表機寬度
            ' The measuring font is rebuilt on each pass because FONTSZ may have dropped; XFont
            ' then keeps the fitted size until the footer replaces it.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", CSng(FONTSZ))
            ' All column maxima restart at zero on each pass, since widths kept from a larger font
            ' would leave the columns too wide to ever fit.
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
            ' SAMT is cleared here because this pass uses it as a running sum over all Rs4 rows to
            ' size column 12.
            TAMT = 0
            SAMT = 0
            PIRECNO = 1
            Rs4.MoveFirst()
            ' Thirteen hidden TextBoxes are created on each pass; slots 1 to 12 hold one measured
            ' width each as text, and slot 0 is not used here.
            For I As Integer = 0 To 12
                Text6(I) = New TextBox
                Text6(I).Visible = False
            Next
            ' Every row of Rs4 is measured, so all groups in the report share one column layout.
            Do While Not Rs4.EOF
                ' Each width is the MeasureString width times 15, the same units as the 10773 page
                ' width and the 400 left margin used below; the factory column is measured with a
                ' fixed suffix so its cell also fits that text.
                Text6(1).Text = g.MeasureString(Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15
                ' Each FldLen keeps the widest value seen so far, so after the loop it holds its
                ' column's maximum over all rows.
                If CDbl(Text6(1).Text) > FldLen1 Then
                    FldLen1 = CDbl(Text6(1).Text)
                End If
                Text6(2).Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                If CDbl(Text6(2).Text) > FldLen2 Then
                    FldLen2 = CDbl(Text6(2).Text)
                End If
                Text6(3).Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15
                If CDbl(Text6(3).Text) > FldLen3 Then
                    FldLen3 = CDbl(Text6(3).Text)
                End If
                ' Column 4 shows one of four number fields, chosen by the trimmed Text5(6): 2, 3
                ' and 4 pick OURNBR, PINBR and FCTYNBR, and any other value, empty included, falls
                ' back to NBR.
                If Trim(Text5(6).Text) = "2" Then
                    Text6(4).Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                ElseIf Trim(Text5(6).Text) = "3" Then
                    Text6(4).Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                ElseIf Trim(Text5(6).Text) = "4" Then
                    Text6(4).Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                Else
                    Text6(4).Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                End If
                If CDbl(Text6(4).Text) > FldLen4 Then
                    FldLen4 = CDbl(Text6(4).Text)
                End If
                Text6(5).Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                If CDbl(Text6(5).Text) > FldLen5 Then
                    FldLen5 = CDbl(Text6(5).Text)
                End If
                Text6(6).Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text6(6).Text) > FldLen6 Then
                    FldLen6 = CDbl(Text6(6).Text)
                End If
                ' Columns 7, 9 and 11 hold the same fixed currency prefix, so their widths come
                ' out the same for every row.
                Text6(7).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(7).Text) > FldLen7 Then
                    FldLen7 = CDbl(Text6(7).Text)
                End If
                ' The unit cost is measured as printed with three decimals, for example 12.5
                ' becomes 12.500; MQUP keeps that formatted value for the line amount below.
                Text6(8).Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                MQUP = Format(Rs4.Fields("CST").Value, "#####0.000")
                If CDbl(Text6(8).Text) > FldLen8 Then
                    FldLen8 = CDbl(Text6(8).Text)
                End If
                Text6(9).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(9).Text) > FldLen9 Then
                    FldLen9 = CDbl(Text6(9).Text)
                End If
                ' Column 10 measures quantity times the three-decimal cost at two decimals, for
                ' example 4 times 12.500 gives 50.00.
                Text6(10).Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text6(10).Text) > FldLen10 Then
                    FldLen10 = CDbl(Text6(10).Text)
                End If
                Text6(11).Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text6(11).Text) > FldLen11 Then
                    FldLen11 = CDbl(Text6(11).Text)
                End If
                ' SAMT grows over every Rs4 row regardless of group, so column 12 is sized by the
                ' largest running sum in its thousands-separated, one-decimal form.
                SAMT = SAMT + MQUP * Rs4.Fields("PSHQTY").Value
                Text6(12).Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text6(12).Text) > FldLen12 Then
                    FldLen12 = CDbl(Text6(12).Text)
                End If
                Rs4.MoveNext()
            Loop
            ' TtlWidth is the text width of all twelve columns, without any gaps.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' The usable width is 10773 less 20; what is left after the text is DifLen, the spare
            ' space to share out as cell margins.
            DifLen = 10773 - TtlWidth - 20
            ' The 8 cells between FldPnt1 and FldPnt9 each get a margin on both sides, so the
            ' spare is split 16 ways: TtlWidth 9000 gives DifLen 1753 and EaMLen Int(1753 / 16) =
            ' 109, while DifLen under 16 would leave margins below one unit and forces a smaller
            ' font.
            If DifLen >= 16 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' SAMT is cleared again because the sizing pass left the grand running sum in it, and from
        ' here it is a per-group sum.
        SAMT = 0
        ' Layout runs left to right from 400: each FldPnt is a vertical rule and each FldChr is
        ' where a column's text starts, one margin after the rule plus a small offset, with each
        ' cell ending one margin after its widest text; with EaMLen 109 and FldLen1 900, FldChr1 =
        ' 512 and FldPnt2 = 1521.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' Columns 5 and 6, 7 and 8, 9 and 10, and 11 and 12 share one cell each: the first text
        ' starts a net EaMLen after the rule, as the +2 and -2 cancel, and the second follows its
        ' partner's width with only 2 units between them.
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
        ' PAGEHIGH is the printable height budget; PAGEREST restarts at it on each new page and is
        ' tested against multiples of LINH before each block is printed.
        PAGEHIGH = 14500
        PAGEREST = PAGEHIGH
        ' Printing starts at 400 across and down, which matches FldPnt1 as the left edge of the
        ' table.
        CX = 400 : CY = 400
        MFT = " " : EXT = " "
        ' Rs5 is requeried and switched to the CODEPINO index so it runs in that order; the last
        ' row's CODE and PINUMBER are saved so the main loop can recognise the final group.
        Rs5.Requery()
        Rs5.Index = "CODEPINO"
        Rs5.MoveLast()
        LASTMFA = Rs5.Fields("CODE").Value
        LASTPINO = Rs5.Fields("PINUMBER").Value
        Rs5.MoveFirst()
        ' OFA and OPKPI hold the CODE and PINUMBER of the row just handled, starting with the
        ' first row, and a CODE of ZZZZZZZZ is stored as empty.
        OFA = Rs5.Fields("CODE").Value
        If OFA = "ZZZZZZZZ" Then
            OFA = ""
        End If
        OPKPI = Rs5.Fields("PINUMBER").Value
        ' Each Rs5 row is a header whose amounts are printed after its matching Rs4 detail rows;
        ' both branches below do the same work and differ only in how the group is closed and how
        ' Rs5 advances.
        Do While Not Rs5.EOF        'MAIN LOOP !
            ' This branch handles the row whose CODE and PINUMBER equal those saved from the last
            ' row; after printing its group it moves Rs5 past its last row so the main loop stops.
            If Rs5.Fields("PINUMBER").Value = LASTPINO And Rs5.Fields("CODE").Value = LASTMFA Then
                MFA = Rs5.Fields("CODE").Value
                ' The code ZZZZZZZZ is a special value: MFA becomes empty so the Rs4 seek looks
                ' for an empty FCTY, ACFA keeps the marker, and MSNM gets a fixed label instead of
                ' a name.
                If Trim(MFA) = "ZZZZZZZZ" Then
                    MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = MFA
                End If
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                RCT = 0
                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    ' MSNM is the short name followed by the code when SNME holds non-blank text,
                    ' and only the code when SNME is null or blank.
                    If Not IsDBNull(Rs5.Fields("SNME").Value) = True AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                        MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                    Else
                        MSNM = Rs5.Fields("CODE").Value
                    End If
                End If
                ' Each field below follows one rule: a null value becomes 0 in its numeric
                ' variable, or an empty string for remarks and formatted copies, so the sums below
                ' never meet DBNull.
                If IsDBNull(Rs5.Fields("DSCNT").Value) <> True Then       '--DISCOUNT'
                    MDCNT = Rs5.Fields("DSCNT").Value
                Else
                    MDCNT = 0
                End If
                If IsDBNull(Rs5.Fields("PSHAMT").Value) <> True Then       'PRE INVno amount'
                    NTSHA = Rs5.Fields("PSHAMT").Value
                Else
                    NTSHA = 0
                End If

                ' Amounts that are printed also get a formatted copy with thousands separators and
                ' one decimal, for example 12345 becomes 12,345.0.
                If IsDBNull(Rs5.Fields("UNTAXAMT").Value) <> True Then       'TAX  AMOUNT'
                    NTAXA = Rs5.Fields("UNTAXAMT").Value
                    CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                ' The percentage gets fewer decimals as it grows so its width stays similar:
                ' 12345.6 gives 12346, 1234.56 gives 1234.6, and 12.3456 gives 12.35.
                If IsDBNull(Rs5.Fields("UNPCNT").Value) <> True Then       '--IN.PAYMENT PERCENT-
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    ElseIf Rs5.Fields("UNPCNT").Value < 10000 And _
                            Rs5.Fields("UNPCNT").Value > 999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                    Else
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                    End If
                Else
                    CTXPT = ""
                End If

                If IsDBNull(Rs5.Fields("UNNETAMT").Value) <> True Then       'IN.NET PAYMENT'
                    NUNETA = Rs5.Fields("UNNETAMT").Value
                Else
                    NUNETA = 0
                End If

                If IsDBNull(Rs5.Fields("UNINVAMT").Value) <> True Then       'IN.INVOICE'
                    NTINVA = Rs5.Fields("UNINVAMT").Value
                Else
                    NTINVA = 0
                End If

                If IsDBNull(Rs5.Fields("ADVREST").Value) <> True Then       '--PAYMENT ADVANCED REST--'
                    NAVRS = Rs5.Fields("ADVREST").Value
                    CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If
                If IsDBNull(Rs5.Fields("INARMK").Value) <> True Then       '--PAYMENT ARMAKR A'
                    MINRA = Rs5.Fields("INARMK").Value
                Else
                    MINRA = ""
                End If
                If IsDBNull(Rs5.Fields("INBRMK").Value) <> True Then       '--PAYMENT REMARK B'
                    MINRB = Rs5.Fields("INBRMK").Value
                Else
                    MINRB = ""
                End If
                If IsDBNull(Rs5.Fields("OTINA").Value) <> True Then       '-ADJ.INVOICE A'
                    MINAA = Rs5.Fields("OTINA").Value
                    CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = 0
                    CINAA = ""
                End If
                If IsDBNull(Rs5.Fields("OTINB").Value) <> True Then       '-ADJ.INVOICE B'
                    MINAB = Rs5.Fields("OTINB").Value
                    CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else
                    MINAB = 0
                    CINAB = ""
                End If
                If IsDBNull(Rs5.Fields("OUTARMK").Value) <> True Then       '--PAY REMARK A'
                    MOURA = Rs5.Fields("OUTARMK").Value
                Else
                    MOURA = ""
                End If
                If IsDBNull(Rs5.Fields("OUTBRMK").Value) <> True Then       '--PAY REMARK B'
                    MOURB = Rs5.Fields("OUTBRMK").Value
                Else
                    MOURB = ""
                End If
                If IsDBNull(Rs5.Fields("OTOUTA").Value) <> True Then       '-ADJ.PAYMENT'
                    MOUAA = Rs5.Fields("OTOUTA").Value
                    COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = 0
                    COUAA = ""
                End If
                If IsDBNull(Rs5.Fields("OTOUTB").Value) <> True Then       '-ADJ.PAYMENT'
                    MOUAB = Rs5.Fields("OTOUTB").Value
                    COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = 0
                    COUAB = ""
                End If
                ' The advance paid is subtracted when the amount due is worked out below.
                If IsDBNull(Rs5.Fields("PPAIDAMT").Value) <> True Then       '--ADVANCED PAY'
                    NPPAYA = Rs5.Fields("PPAIDAMT").Value
                    CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    NPPAYA = 0
                    CPPAYA = ""
                End If
                If IsDBNull(Rs5.Fields("NOPAYAMT").Value) <> True Then       '--NO PAYMENT'
                    NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                    CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If
                ' The amount due is the header amount after discount, rounded to one decimal, plus
                ' tax, less both invoice adjustments, plus both payment adjustments, less the
                ' advance paid, rounded again; for example PSHAMT 1000 and DSCNT 5 give 950.0, and
                ' with tax 47.5, no adjustments and advance 200 the result is 797.5.
                NBEPAY = Format(Format(NTSHA * (1 - (MDCNT / 100)), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                ' A negative result is kept as zero, so the amount-due total for the group never
                ' decreases.
                If NBEPAY < 0 Then
                    NBEPAY = 0
                End If
                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                ' The discount rate is printed with two decimals, so 5 becomes 5.00.
                CDCNT = Format(MDCNT, "#0.00")
                MFT = "N"
                ' Rs4 is requeried and switched to FCTYPINO so Seek can jump to the first detail
                ' row whose factory and PI number equal MFA and PKPI; with no such row Rs4 is at
                ' EOF, the loop below is skipped, and the total line that follows is built from
                ' zero sums.
                Rs4.Requery()
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(New Object() {MFA, PKPI}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    While Not Rs4.EOF
                        ' A row matching both keys is a detail line of this group; the Else branch
                        ' is reached at the first row of another group and closes this one.
                        If Rs4.Fields("PINO").Value = PKPI And _
                            Rs4.Fields("FCTY").Value = MFA Then
                            RCT = 0 : MFT = "N"
                            ' Rect equal to 1 means the column titles are not yet printed on the
                            ' current page, so ClmTle runs once and Rect moves on.
                            If Rect = 1 Then
                                Call ClmTle() : Rect = Rect + 1
                            End If
                            ' A detail line needs room for two lines; otherwise the page is closed
                            ' with a thick rule from FldPnt1 to FldPnt9, a new page starts at 400,
                            ' 400 with a full PAGEREST, Pag counts it, and the titles are printed
                            ' again first.
                            If PAGEREST >= LINH * 2 Then
                                ' A detail line is requested from FldKind with MTIT 1 only when
                                ' DORS is 2; in any other mode the row is still added to SAMT
                                ' below without a detail line being requested.
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY) '-*-5-*-'
                                Printer.NewPage() : PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400
                                Pag = Pag + 1 : Rect = 1
                                Call ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                                Rect = Rect + 1
                            End If
                            ' The line amount is cost times quantity at one decimal and SAMT sums
                            ' it for the group; discount and net are recomputed from SAMT on every
                            ' row, so after the last row they hold the group's figures, for
                            ' example 10 at 3.5 and 2 at 100 give 235.0, and 5 percent gives 11.8
                            ' off and 223.2 net.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            CSAMT = Format(SAMT, "###,###,##0.0")
                            NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            ' If Rs4 has another row it goes back to the loop test; the subtotal
                            ' below runs only when Rs4 reaches EOF right after a matching row.
                            Rs4.MoveNext()
                            If Rs4.EOF = False Then
                                Continue While
                            End If
                            ' The subtotal needs four lines of room and is drawn under a thin rule
                            ' with MTIT 2; when space is short the page is broken first with a
                            ' thick rule and fresh titles.
                            If PAGEREST >= LINH * 4 Then
                                Rect = Rect + 1 : Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY) '--*-5-'
                                MTIT = "2" : Call FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY) '--*-5-'
                                Printer.NewPage() : PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1 : Rect = Rect + 1
                                Printer.DrawWidth = 3 '--*-5-'
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            End If
                            ' The group's figures, including the header amounts loaded above, are
                            ' added into the totals for the total line, and the adjustments and
                            ' SAMT are cleared once they have been added.
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0
                            MOUAA = 0 : MOUAB = 0
                            SAMT = 0
                            ' MoveLast followed by MoveNext leaves Rs4 at EOF, which ends the
                            ' detail loop after the subtotal.
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        Else
                            ' Reached at the first row of another group: the group just read is
                            ' closed with a thin rule and its subtotal with MTIT 2, which needs
                            ' five lines of room or a page break first.
                            RCT = 1
                            MFT = "N"
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3 '--*-5-'
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage() : PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3 '--*-5-'
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2" : Call FldKind()
                            End If
                            ' The same totalling and reset as the EOF path follow, and Rs4 is then
                            ' moved to EOF so no row of the next group is read here.
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0
                            MOUAA = 0 : MOUAB = 0
                            SAMT = 0
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    End While
                End If
                ' The totals are formatted with thousands separators and one decimal, so
                ' 1234567.89 becomes 1,234,567.9, for the total line printed with MTIT 3.
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")
                ' The total line needs two lines of room, or the page is broken first; afterwards
                ' all totals are reset so the next header starts from zero.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3" : Call FldKind()
                Else
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    Printer.NewPage() : PAGEREST = PAGEHIGH
                    CY = 400 : CX = 400
                    Pag = Pag + 1 : Rect = 1
                    Call ClmTle() : Rect = Rect + 1
                    MTIT = "3" : Call FldKind()
                End If
                TAMT = 0
                TTINVA = 0
                TTNETA = 0
                MTTAXA = 0
                TBEPAY = 0
                TINAMT = 0
                TOUAMT = 0
                ' The keys of this row are kept in OFA and OPKPI, then Rs5 is moved past its last
                ' row so the main loop ends after this final group.
                OFA = Rs5.Fields("CODE").Value
                OPKPI = Rs5.Fields("PINUMBER").Value
                Rs5.MoveLast()
                Rs5.MoveNext()
            Else
                ' This branch handles every header other than the final one; its work matches the
                ' branch above except for how the group is closed and how Rs5 advances.
                MFA = Rs5.Fields("CODE").Value
                If Trim(MFA) = "ZZZZZZZZ" Then
                    MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = MFA
                End If
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                RCT = 0
                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    If Not IsDBNull(Rs5.Fields("SNME").Value) = True AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                        MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                    Else
                        MSNM = Rs5.Fields("CODE").Value
                    End If
                End If

                If IsDBNull(Rs5.Fields("DSCNT").Value) <> True Then       '--DISCOUNT'
                    MDCNT = Rs5.Fields("DSCNT").Value
                Else
                    MDCNT = 0
                End If
                If IsDBNull(Rs5.Fields("PSHAMT").Value) <> True Then       'PRE INVno amount'
                    NTSHA = Rs5.Fields("PSHAMT").Value
                Else
                    NTSHA = 0
                End If
                If IsDBNull(Rs5.Fields("UNTAXAMT").Value) <> True Then       'TAX  AMOUNT'
                    NTAXA = Rs5.Fields("UNTAXAMT").Value
                    CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                If IsDBNull(Rs5.Fields("UNPCNT").Value) <> True Then       '--IN.PAYMENT PERCENT-
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    ElseIf Rs5.Fields("UNPCNT").Value < 10000 And _
                            Rs5.Fields("UNPCNT").Value > 999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                    Else
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                    End If
                Else
                    CTXPT = ""
                End If
                If IsDBNull(Rs5.Fields("UNNETAMT").Value) <> True Then       'IN.NET PAYMENT'
                    NUNETA = Rs5.Fields("UNNETAMT").Value
                Else
                    NUNETA = 0
                End If
                If IsDBNull(Rs5.Fields("UNINVAMT").Value) <> True Then       'IN.INVOICE'
                    NTINVA = Rs5.Fields("UNINVAMT").Value
                Else
                    NTINVA = 0
                End If
                If IsDBNull(Rs5.Fields("ADVREST").Value) <> True Then       '--PAYMENT ADVANCED REST--'
                    NAVRS = Rs5.Fields("ADVREST").Value
                    CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If
                If IsDBNull(Rs5.Fields("INARMK").Value) <> True Then       '--PAYMENT ARMAKR A'
                    MINRA = Rs5.Fields("INARMK").Value
                Else
                    MINRA = ""
                End If
                If IsDBNull(Rs5.Fields("INBRMK").Value) <> True Then       '--PAYMENT REMARK B'
                    MINRB = Rs5.Fields("INBRMK").Value
                Else
                    MINRB = ""
                End If
                If IsDBNull(Rs5.Fields("OTINA").Value) <> True Then       '-ADJ.INVOICE A'
                    MINAA = Rs5.Fields("OTINA").Value
                    CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = 0
                    CINAA = ""
                End If
                If IsDBNull(Rs5.Fields("OTINB").Value) <> True Then       '-ADJ.INVOICE B'
                    MINAB = Rs5.Fields("OTINB").Value
                    CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else
                    MINAB = 0
                    CINAB = ""
                End If
                If IsDBNull(Rs5.Fields("OUTARMK").Value) <> True Then       '--PAY REMARK A'
                    MOURA = Rs5.Fields("OUTARMK").Value
                Else
                    MOURA = ""
                End If
                If IsDBNull(Rs5.Fields("OUTBRMK").Value) <> True Then       '--PAY REMARK B'
                    MOURB = Rs5.Fields("OUTBRMK").Value
                Else
                    MOURB = ""
                End If
                If IsDBNull(Rs5.Fields("OTOUTA").Value) <> True Then       '-ADJ.PAYMENT'
                    MOUAA = Rs5.Fields("OTOUTA").Value
                    COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = 0
                    COUAA = ""
                End If
                If IsDBNull(Rs5.Fields("OTOUTB").Value) <> True Then       '-ADJ.PAYMENT'
                    MOUAB = Rs5.Fields("OTOUTB").Value
                    COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = 0
                    COUAB = ""
                End If
                If IsDBNull(Rs5.Fields("PPAIDAMT").Value) <> True Then       '--ADVANCED PAY'
                    NPPAYA = Rs5.Fields("PPAIDAMT").Value
                    CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    NPPAYA = 0
                    CPPAYA = ""
                End If
                If IsDBNull(Rs5.Fields("NOPAYAMT").Value) <> True Then       '--NO PAYMENT'
                    NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                    CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If
                ' The amount due follows the same rule as above and is clamped at zero the same
                ' way.
                NBEPAY = Format(Format(NTSHA * (1 - (MDCNT / 100)), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                If NBEPAY < 0 Then
                    NBEPAY = 0
                End If
                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                CDCNT = Format(MDCNT, "#0.00")
                MFT = "N"
                Rs4.Requery()
                Rs4.Index = "FCTYPINO"
                ' The seek again finds the first detail row for this header's factory and PI
                ' number, or leaves Rs4 at EOF.
                Rs4.Seek(New Object() {MFA, PKPI}, ADODB.SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    While Not Rs4.EOF
                        If Rs4.Fields("PINO").Value = PKPI And _
                            Rs4.Fields("FCTY").Value = MFA Then
                            RCT = 0 : MFT = "N"
                            If Rect = 1 Then
                                Call ClmTle() : Rect = Rect + 1
                            End If
                            If PAGEREST >= LINH * 2 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY) '-*-5-*-'
                                Printer.NewPage() : PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400
                                Pag = Pag + 1 : Rect = 1
                                Call ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                                Rect = Rect + 1
                            End If
                            ' From here the detail, subtotal and totalling steps match the
                            ' final-group branch.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            CSAMT = Format(SAMT, "###,###,##0.0")
                            NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            Rs4.MoveNext()
                            If Rs4.EOF = False Then
                                Continue While
                            End If
                            If PAGEREST >= LINH * 4 Then
                                Rect = Rect + 1 : Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY) '--*-5-'
                                MTIT = "2" : Call FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY) '--*-5-'
                                Printer.NewPage() : PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1 : Rect = Rect + 1
                                Printer.DrawWidth = 3 '--*-5-'
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            End If
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0
                            MOUAA = 0 : MOUAB = 0
                            SAMT = 0
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        Else
                            RCT = 1
                            MFT = "N"
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3 '--*-5-'
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage() : PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3 '--*-5-'
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2" : Call FldKind()
                            End If
                            TAMT = TAMT + SAMT
                            TTINVA = TTINVA + NTINVA
                            TTNETA = TTNETA + NUNETA
                            MTTAXA = MTTAXA + NTAXA
                            TBEPAY = TBEPAY + NBEPAY
                            CTAMT = Format(TAMT, "###,###,##0.0")
                            TINAMT = TINAMT + MINAA + MINAB
                            TOUAMT = TOUAMT + MOUAA + MOUAB
                            MINAA = 0 : MINAB = 0
                            MOUAA = 0 : MOUAB = 0
                            SAMT = 0
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    End While
                End If
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")
                ' Unlike the final group, each of these total lines is followed by a thick rule
                ' one line lower, with CY and PAGEREST moved by LINH so the next group starts
                ' below it.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3" : Call FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                Else
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    Printer.NewPage() : PAGEREST = PAGEHIGH
                    CY = 400 : CX = 400
                    Pag = Pag + 1 : Rect = 1
                    Call ClmTle() : Rect = Rect + 1
                    MTIT = "3" : Call FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                End If
                TAMT = 0
                TTINVA = 0
                TTNETA = 0
                MTTAXA = 0
                TBEPAY = 0
                TINAMT = 0
                TOUAMT = 0
                ' MFT is cleared and Rs5 steps forward by one row only, so the next header is
                ' handled on the next pass of the main loop.
                OFA = Rs5.Fields("CODE").Value
                OPKPI = Rs5.Fields("PINUMBER").Value
                MFT = ""
                Rs5.MoveNext()
            End If
        Loop        'end loop
        ' The batch line prints AllNetAmt, AllTaxAmt and AllTtlAmt, which this routine reads but
        ' does not set, at the left edge in a 12 point font with two decimals.
        Printer.FontName = "標楷體"
        Printer.FontSize = 12
        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY
        Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & "本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))
        CY = CY + LINH + 50 '增加底線與文字的距離
        ' XFont is rebuilt in the footer font so the page-count text can be measured for right
        ' alignment.
        XFont = New System.Drawing.Font("標楷體", 11)
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        ' The page count is right-aligned to end 150 units left of FldPnt9: its measured width,
        ' scaled by 15 like the column widths, is subtracted from that point.
        Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        ' The closing rule runs one line below the page count across the full table width before
        ' EndDoc sends the job.
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
        Printer.EndDoc()
        ' After printing, the recordsets are closed, the user confirms with a message box, and
        ' this form closes before EXPALL is shown.
        Call CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
