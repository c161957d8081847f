' Prints an amount report grouped by factory and PI using the legacy Printer object, then hands
' control back to the EXPALL form. AmtPrt first sizes a Times New Roman font. It measures every
' Rs4 detail row and lowers the point size until the twelve columns fit a fixed line width, then
' derives column boundaries and text positions from those widths. Next it walks the Rs5 group
' records in CODEPINO order and loads each group's amounts into shared form fields. For each group
' it seeks the matching Rs4 detail rows and accumulates subtotals, calling ClmTle for column
' titles and FldKind for the line chosen by MTIT. CY, PAGEREST, Pag and Rect carry page state
' between those calls, and each page break resets them the same way.
Imports ADODB
Imports System.Data.OleDb
Imports System.IO.StringReader
Imports System.IO.File
Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole print job in one call and finishes with EndDoc, CloseRsConn and Me.Close. Rs4
    ''' and Rs5 are moved to their first or last record and read with no empty check, so both must
    ''' already be open and hold at least one row.
    ''' </summary>
    Sub AmtPrt()
        ' Hides the form's controls before measuring. Text61 through Text612 are still written
        ' below, where they serve as scratch storage for measured widths.
        Call ControlHide()
        ' Sizing starts at 11 points, and each failed pass of the loop below lowers it by one
        ' point.
        FONTSZ = 11
        ' DifLen starts at 0 so the loop runs at least once, because it repeats while the slack is
        ' under 15.
        DifLen = 0
        ' Each pass measures every Rs4 row at the current FONTSZ and keeps the widest value per
        ' column. The loop ends once the columns leave 15 or more units of slack.
        While (DifLen < 15)
            ' The font from the previous pass is disposed before the next size replaces it, so
            ' only one XFont is held at a time.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' All twelve column maxima restart at zero on every pass, because widths measured at
            ' the old size no longer apply.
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

            ' SAMT is used here only to size the running-total column; it is zeroed again before
            ' printing begins.
            TAMT = 0
            SAMT = 0
            PIRECNO = 1 'Default BalanceSheet RecordNumber if for One

            ' Each pass rewinds Rs4, because the previous pass left it at EOF.
            Rs4.MoveFirst()
            Do Until Rs4.EOF

                ' Each MeasureString width is multiplied by 15 so it can be added to the printer
                ' coordinates used later, such as FldPnt1 = 400. The value is stored as text in a
                ' TextBox and read back with CDbl. Column 1 is measured with the literal suffix
                ' appended, so it is wide enough for the factory code plus that text.
                Text61.Text = g.MeasureString(Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15  'TMIN工廠
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If

                ' Columns 2 and 3 take the widest PINO and SRCN text seen across all rows.
                Text62.Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If

                Text63.Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15

                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If

                ' Text56 selects the field that sizes column 4: "2" uses OURNBR, "3" uses PINBR,
                ' "4" uses FCTYNBR, and any other value, including blank, falls back to NBR.
                If Trim(Text56.Text) = "2" Then
                    Text64.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                Else
                    If Trim(Text56.Text) = "3" Then
                        Text64.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    Else
                        If Trim(Text56.Text) = "4" Then ''需再加分飾與FCTYNBR
                            Text64.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                        Else
                            Text64.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                        End If
                    End If
                End If

                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If

                ' The quantity is measured as stored, with no format applied, unlike the price and
                ' amount columns.
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If

                Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If

                ' The currency label is the same on every row, so columns 7, 9 and 11 take the
                ' same width from the first row onward.
                Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If

                ' CST is formatted to three decimals, and that string is kept in ExpTableStru.MQUP
                ' as the unit price for the amount and running total below, so both use the
                ' rounded price. Example: a CST of 1.23456 gives MQUP "1.235".
                Text68.Text = g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15
                ExpTableStru.MQUP = Format(Rs4.Fields("CST").Value, "#####0.000")

                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If

                Text69.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then
                    FldLen9 = CDbl(Text69.Text)
                End If

                ' Column 10 is sized for quantity times the three-decimal price, formatted to two
                ' decimals. Example: PSHQTY 40 and MQUP "1.235" measure the text "49.40".
                Text610.Text = g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15

                If CDbl(Text610.Text) > FldLen10 Then
                    FldLen10 = CDbl(Text610.Text)
                End If

                Text611.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text611.Text) > FldLen11 Then
                    FldLen11 = CDbl(Text611.Text)
                End If
                ' SAMT accumulates across all rows, so column 12 is sized by the largest
                ' cumulative total reached rather than by any single row's amount.
                SAMT = SAMT + (ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value)

                Text612.Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text612.Text) > FldLen12 Then
                    FldLen12 = CDbl(Text612.Text)
                End If
                Rs4.MoveNext()
            Loop

            ' Adds up the widest entry of each column at the current font size.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' Slack is the fixed width of 10773, minus the column total, minus a further 20 units.
            DifLen = 10773 - TtlWidth - 20
            ' With 15 or more units spare, the slack is split into 16 equal paddings, matching the
            ' 16 places where EaMLen is added in the layout below. Example: a TtlWidth of 9000
            ' gives DifLen 1753 and EaMLen Int(1753 / 8 / 2) = 109. Otherwise the font drops one
            ' point and the loop measures again.
            If DifLen >= 15 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                FONTSZ = FONTSZ - 1
            End If

        End While
        ' Positions are built left to right from 400. Each FldPnt is a column boundary, and the
        ' horizontal rules run from FldPnt1 to FldPnt9. Each FldChr is where a column's text
        ' starts: EaMLen plus a small fixed offset after its boundary. The next boundary comes
        ' EaMLen after that column's widest text.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' Columns 5-6, 7-8, 9-10 and 11-12 are laid out as pairs. The "+ 2 - 2" leaves only EaMLen
        ' between the boundary and the first column of a pair, and the second column follows 2
        ' units after the first. Because each pair shares one boundary, there are 9 FldPnt values
        ' but 12 FldChr values.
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

        'StartDoc
        PAGEHIGH = 14500
        ' PAGEREST is the vertical space still free on the page. The page-break tests below
        ' compare it with 2, 4 or 5 times LINH, and each new page resets it to PAGEHIGH and sets
        ' CY and CX back to 400.
        PAGEREST = PAGEHIGH
        CX = 400            'Printer X Axis Print ToP Initial Point for FldChr1 
        CY = 400            'Printer Y Axis Print ToP Initial Point for FldChr9;
        ' DrawStyle 0 gives solid rules. Line thickness is switched below between 4 for page and
        ' group closing rules and 3 for subtotal rules.
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        ' Rect = 1 means the current page has no column titles yet. The first matching detail row
        ' calls ClmTle and then moves Rect past 1.
        Rect = 1
        Pag = 1
        ' Running and group totals are zeroed here so that the SAMT left over from the sizing pass
        ' does not enter the printed subtotals.
        SAMT = 0
        TAMT = 0
        TTINVA = 0
        TTNETA = 0
        MTTAXA = 0
        TBEPAY = 0
        TINAMT = 0
        TOUAMT = 0
        MFT = " "
        EXT = " "


        ' Rs5 is requeried and ordered by the CODEPINO index, so MoveLast lands on the last group.
        ' Its CODE and PINUMBER decide which record takes the final-group branch of the loop.
        Rs5.Requery()
        Rs5.Index = ("CODEPINO")
        Rs5.MoveLast()
        LASTMFA = Rs5.Fields("CODE").Value
        LASTPINO = Rs5.Fields("PINUMBER").Value
        Rs5.MoveFirst()
        ' OFA and OPKPI start as the first record's CODE and PINUMBER, with the code "ZZZZZZZZ"
        ' replaced by an empty string.
        OFA = Rs5.Fields("CODE").Value
        If OFA = "ZZZZZZZZ" Then
            OFA = ""
        End If
        OPKPI = Rs5.Fields("PINUMBER").Value
        ' The loop handles one Rs5 group record per pass. The first record whose CODE and PINUMBER
        ' equal the saved last values takes the first branch, which leaves Rs5 at EOF afterwards.
        ' Any other record takes the Else branch and moves on with MoveNext. If several records
        ' share the last CODE and PINUMBER, only the first of them is handled.
        Do Until Rs5.EOF = True
            If Rs5.Fields("PINUMBER").Value = LASTPINO And Rs5.Fields("CODE").Value = LASTMFA Then
                ExpTableStru.MFA = Rs5.Fields("CODE").Value

                ' The code "ZZZZZZZZ" means no factory. MFA becomes empty, so the Rs4 seek uses an
                ' empty factory key; ACFA keeps the marker, and MSNM gets the fixed no-factory
                ' label.
                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If

                ' PKPI becomes the second seek key for this group's detail rows.
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                RCT = 0

                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    ' MSNM is the short name followed by the code when SNME is present and not
                    ' blank, otherwise the code alone.
                    If IsDBNull(Rs5.Fields("SNME").Value) = False And Trim(Rs5.Fields("SNME").Value) <> "" Then
                        MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                    Else
                        MSNM = Rs5.Fields("CODE").Value
                    End If
                End If

                ' Each nullable amount is read into a numeric variable, and several also into a
                ' formatted string with a C prefix. A null gives 0 and an empty string, so the
                ' arithmetic below treats a missing amount as zero while its text stays blank.
                If IsDBNull(Rs5.Fields("DSCNT").Value) = False Then
                    MDCNT = Rs5.Fields("DSCNT").Value
                Else
                    MDCNT = 0
                End If

                If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                    NTSHA = Rs5.Fields("PSHAMT").Value
                Else
                    NTSHA = 0
                End If

                If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
                    NTAXA = Rs5.Fields("UNTAXAMT").Value
                    CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                ' The number of decimals shrinks as the value grows. Example: 12345 prints
                ' "12345", 1234.56 prints "1234.6", and 12.3456 prints "12.35".
                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    Else
                        If Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 Then
                            CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                        Else
                            CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                        End If
                    End If
                Else
                    CTXPT = ""
                End If

                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    NUNETA = Rs5.Fields("UNNETAMT").Value
                Else
                    NUNETA = 0
                End If

                If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
                    NTINVA = Rs5.Fields("UNINVAMT").Value
                Else
                    NTINVA = 0
                End If

                If IsDBNull(Rs5.Fields("ADVREST").Value) = False Then
                    NAVRS = Rs5.Fields("ADVREST").Value
                    CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If

                If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                    MINRA = Rs5.Fields("INARMK").Value
                Else
                    MINRA = ""
                End If

                If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                    MINRB = Rs5.Fields("INBRMK").Value
                Else
                    MINRB = ""
                End If

                If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                    MINAA = Rs5.Fields("OTINA").Value
                    CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = 0
                    CINAA = ""
                End If

                If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                    MINAB = Rs5.Fields("OTINB").Value
                    CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else
                    MINAB = 0
                    CINAB = ""
                End If

                If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                    MOURA = Rs5.Fields("OUTARMK").Value
                Else
                    MOURA = ""
                End If

                If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                    MOURB = Rs5.Fields("OUTBRMK").Value
                Else
                    MOURB = ""
                End If

                If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                    MOUAA = Rs5.Fields("OTOUTA").Value
                    COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = 0
                    COUAA = ""
                End If

                If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                    MOUAB = Rs5.Fields("OTOUTB").Value
                    COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = 0
                    COUAB = ""
                End If
                If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False Then
                    NPPAYA = Rs5.Fields("PPAIDAMT").Value
                    CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    NPPAYA = 0
                    CPPAYA = ""
                End If
                If IsDBNull(Rs5.Fields("NOPAYAMT").Value) = False Then
                    NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                    CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If
                ' The amount still to pay is the sales amount after the MDCNT percent discount,
                ' rounded to one decimal. Tax and the two outgoing amounts are added; the two
                ' incoming amounts and the prepaid amount are subtracted. Example: PSHAMT 1000 at
                ' 5% gives 950.0, plus tax 47.5, minus OTINA 100, plus OTOUTA 20, minus PPAIDAMT
                ' 500, gives 417.5.
                NBEPAY = Format(Format(NTSHA * (1 - MDCNT / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")  ':  90/08/30 B/F已扣除故移除 BSHAA + BSHAB 
                ' A negative balance is shown as zero rather than as a credit.
                If NBEPAY < 0 Then
                    NBEPAY = 0
                End If
                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                MUNIB = Rs5.Fields("UNINVNBR").Value
                ' The discount percent is kept as text with two decimals, for example 5 becomes
                ' "5.00".
                CDCNT = Format(MDCNT, "#0.00")
                MFT = "N"
                'Select A Front FTY 

                Rs4.Requery()
                ' The Rs4 detail set is requeried and sought on the FCTYPINO index with the key
                ' (MFA, PKPI). When no row matches, adSeekFirstEQ leaves Rs4 at EOF, the detail
                ' loop is skipped, and only the totals line is printed for this group.
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    Do Until Rs4.EOF = True
                        ' Rows are handled while both PINO and FCTY still equal the group's keys.
                        ' The first row that differs, or the end of Rs4, closes the group's
                        ' subtotal.
                        If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                            RCT = 0
                            MFT = "N"
                            ' Column titles are printed once per page, on the first matching row
                            ' after the page starts.
                            If Rect = 1 Then
                                Call ClmTle()
                                Rect = Rect + 1
                            End If
                            ' A detail row needs two lines of space. When less remains, a thick
                            ' closing rule is drawn, a new page is started with reset position and
                            ' titles, and then the row is handled. With DORS "2", FldKind is
                            ' called with MTIT "1" and MoreRec is counted; for any other DORS
                            ' value no per-row line is printed from here.
                            If PAGEREST >= LINH * 2 Then
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                                Rect = Rect + 1
                            End If
                            ' The row amount is CST times PSHQTY, rounded to one decimal. SAMT
                            ' holds the group's running sales, the discount is SAMT times MDCNT
                            ' percent, and the net is SAMT minus that discount. Example: CST 12.5
                            ' and PSHQTY 40 give 500.0; with MDCNT 5 and SAMT 500 the discount is
                            ' 25.0 and the net 475.0.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0") '從前一FTY抓價，改成從本FTY抓價
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            CSAMT = Format(SAMT, "###,###,##0.0")
                            NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            '-------*print
                            Rs4.MoveNext()
                            ' If a row still exists after MoveNext, the next loop pass decides
                            ' whether it belongs to the group. Reaching EOF means this was the
                            ' group's last detail row.
                            If Not Rs4.EOF Then
                            Else
                                ' The subtotal needs four lines of space. It goes under a thin
                                ' rule with MTIT "2", after a page break with titles when space is
                                ' short.
                                If PAGEREST >= LINH * 4 Then
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                    MTIT = "2"
                                    Call FldKind()
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                    Printer.NewPage()
                                    PAGEREST = PAGEHIGH
                                    CY = 400
                                    CX = 400
                                    Pag = Pag + 1
                                    Rect = 1
                                    Call ClmTle()
                                    Rect = Rect + 1
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                    MTIT = "2"
                                    Call FldKind()
                                End If
                                ' The group subtotal and invoice, net, tax and payable amounts are
                                ' added into the totals for the "3" line. The incoming and
                                ' outgoing amounts and SAMT are then cleared, so a later path
                                ' cannot add them a second time.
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
                                ' MoveLast followed by MoveNext leaves Rs4 at EOF, which ends the
                                ' detail loop.
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        Else
                            ' Reached when the current row belongs to another factory or PI, so
                            ' this group's detail is finished. RCT is 1 on this path and 0 on the
                            ' matching-row path.
                            RCT = 1
                            MFT = "N"

                            ' Five lines of space are required on this path before the thin rule
                            ' and the MTIT "2" subtotal are printed.
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                MTIT = "2"
                                Call FldKind()
                            Else ' to New Page here
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                MTIT = "2"
                                Call FldKind()

                            End If
                            ' Folds the group into the totals and clears the per-group amounts, as
                            ' on the EOF path.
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
                            Rs4.MoveLast()
                            Rs4.MoveNext()

                        End If
                    Loop
                End If
                ' These totals cover only the current Rs5 group, because they are zeroed right
                ' after its totals line is printed.
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")
                ' The totals line (MTIT "3") needs two lines of space, otherwise it moves to a new
                ' page with titles.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3"
                    Call FldKind()
                Else ' to New Page here
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    CY = 400
                    CX = 400
                    Pag = Pag + 1
                    Rect = 1
                    Call ClmTle()
                    Rect = Rect + 1
                    MTIT = "3"
                    Call FldKind()
                End If

                ' Zeroing the totals here keeps the next group's "3" line from including this
                ' group's amounts.
                TAMT = 0
                TTINVA = 0
                TTNETA = 0
                MTTAXA = 0
                TBEPAY = 0
                TINAMT = 0
                TOUAMT = 0


                ' OFA and OPKPI keep this group's CODE and PINUMBER as the previous group.
                OFA = Rs5.Fields("CODE").Value
                OPKPI = Rs5.Fields("PINUMBER").Value
                ' Moves Rs5 to EOF so that the final group ends the outer loop.
                Rs5.MoveLast()
                Rs5.MoveNext()
            Else
                ' Loads fields, seeks detail rows and prints subtotals the same way as the
                ' final-group branch. It differs after the "3" totals line, where a thick rule is
                ' drawn one LINH lower to separate groups, and Rs5 moves forward by a single
                ' record.
                ExpTableStru.MFA = Rs5.Fields("CODE").Value

                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If

                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                RCT = 0

                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    If IsDBNull(Rs5.Fields("SNME").Value) = False And Trim(Rs5.Fields("SNME").Value) <> "" Then
                        MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                    Else
                        MSNM = Rs5.Fields("CODE").Value
                    End If
                End If

                If IsDBNull(Rs5.Fields("DSCNT").Value) = False Then
                    MDCNT = Rs5.Fields("DSCNT").Value
                Else
                    MDCNT = 0
                End If

                If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
                    NTSHA = Rs5.Fields("PSHAMT").Value
                Else
                    NTSHA = 0
                End If

                If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
                    NTAXA = Rs5.Fields("UNTAXAMT").Value
                    CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format(Rs5.Fields("UNPCNT").Value, "#####0")
                    Else
                        If Rs5.Fields("UNPCNT").Value < 10000 And Rs5.Fields("UNPCNT").Value > 999 Then
                            CTXPT = Format(Rs5.Fields("UNPCNT").Value, "###0.0")
                        Else
                            CTXPT = Format(Rs5.Fields("UNPCNT").Value, "##0.00")
                        End If
                    End If
                Else
                    CTXPT = ""
                End If

                If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
                    NUNETA = Rs5.Fields("UNNETAMT").Value
                Else
                    NUNETA = 0
                End If


                If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
                    NTINVA = Rs5.Fields("UNINVAMT").Value
                Else
                    NTINVA = 0
                End If

                If IsDBNull(Rs5.Fields("ADVREST").Value) = False Then
                    NAVRS = Rs5.Fields("ADVREST").Value
                    CAVRS = Format(Rs5.Fields("ADVREST").Value, "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If


                If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
                    MINRA = Rs5.Fields("INARMK").Value
                Else
                    MINRA = ""
                End If


                If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
                    MINRB = Rs5.Fields("INBRMK").Value
                Else
                    MINRB = ""
                End If
                If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
                    MINAA = Rs5.Fields("OTINA").Value
                    CINAA = Format(Rs5.Fields("OTINA").Value, "###,###,##0.0")
                Else
                    MINAA = 0
                    CINAA = ""
                End If

                If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
                    MINAB = Rs5.Fields("OTINB").Value
                    CINAB = Format(Rs5.Fields("OTINB").Value, "###,###,##0.0")
                Else
                    MINAB = 0
                    CINAB = ""
                End If


                If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
                    MOURA = Rs5.Fields("OUTARMK").Value
                Else
                    MOURA = ""
                End If

                If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
                    MOURB = Rs5.Fields("OUTBRMK").Value
                Else
                    MOURB = ""
                End If
                If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
                    MOUAA = Rs5.Fields("OTOUTA").Value
                    COUAA = Format(Rs5.Fields("OTOUTA").Value, "###,###,##0.0")
                Else
                    MOUAA = 0
                    COUAA = ""
                End If
                If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
                    MOUAB = Rs5.Fields("OTOUTB").Value
                    COUAB = Format(Rs5.Fields("OTOUTB").Value, "###,###,##0.0")
                Else
                    MOUAB = 0
                    COUAB = ""
                End If
                If IsDBNull(Rs5.Fields("PPAIDAMT").Value) = False Then
                    NPPAYA = Rs5.Fields("PPAIDAMT").Value
                    CPPAYA = Format(Rs5.Fields("PPAIDAMT").Value, "###,###,##0.0")
                Else
                    NPPAYA = 0
                    CPPAYA = ""
                End If
                If IsDBNull(Rs5.Fields("NOPAYAMT").Value) = False Then
                    NTNOPAY = Rs5.Fields("NOPAYAMT").Value
                    CTNOPAY = Format(Rs5.Fields("NOPAYAMT").Value, "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If
                NBEPAY = Format(Format(NTSHA * (1 - MDCNT / 100), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")  ':  90/08/30 B/F已扣除故移除 BSHAA + BSHAB 
                If NBEPAY < 0 Then
                    NBEPAY = 0
                End If
                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                MUNIB = Rs5.Fields("UNINVNBR").Value
                CDCNT = Format(MDCNT, "#0.00")
                MFT = "N"
                'Select A Front FTY 

                Rs4.Requery()
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    Do Until Rs4.EOF = True
                        ' Same matching rule as above: both PINO and FCTY must equal the group's
                        ' keys for the row to count.
                        If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                            RCT = 0
                            MFT = "N"
                            If Rect = 1 Then
                                Call ClmTle()
                                Rect = Rect + 1
                            End If
                            If PAGEREST >= LINH * 2 Then
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                            Else

                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If
                                Rect = Rect + 1
                            End If
                            ' Same row-amount, discount and net calculation as in the final-group
                            ' branch.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0") '從前一FTY抓價，改成從本FTY抓價
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            CSAMT = Format(SAMT, "###,###,##0.0")
                            NSDNTAM = Format((SAMT * MDCNT) / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")

                            '-------*print
                            Rs4.MoveNext()
                            If Not Rs4.EOF Then

                            Else
                                If PAGEREST >= LINH * 4 Then
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                    MTIT = "2"
                                    Call FldKind()

                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                    Printer.NewPage()
                                    PAGEREST = PAGEHIGH
                                    CY = 400
                                    CX = 400
                                    Pag = Pag + 1
                                    Rect = 1
                                    Call ClmTle()
                                    Rect = Rect + 1
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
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
                                MINAA = 0
                                MINAB = 0
                                MOUAA = 0
                                MOUAB = 0
                                SAMT = 0
                                Rs4.MoveLast()
                                Rs4.MoveNext()

                            End If
                        Else
                            RCT = 1
                            MFT = "N"
                            ' Five lines of space are required here as well before the subtotal.
                            If PAGEREST >= LINH * 5 Then

                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"

                                Else
                                    MTIT = "1-0"

                                End If
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                MTIT = "2"
                                Call FldKind()
                            Else ' to New Page here
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400
                                CX = 400
                                Pag = Pag + 1
                                Rect = 1
                                Call ClmTle()
                                Rect = Rect + 1
                                If Trim(DORS) = "2" Then ' This Page All ERate Record
                                    MTIT = "1"

                                Else
                                    MTIT = "1-0"

                                End If
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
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
                            MINAA = 0
                            MINAB = 0
                            MOUAA = 0
                            MOUAB = 0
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

                ' After the totals line, CY and PAGEREST are moved by one LINH first, so the thick
                ' separator lands a line below the totals.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3"
                    Call FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                Else ' to New Page here
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    CY = 400
                    CX = 400
                    Pag = Pag + 1
                    Rect = 1
                    Call ClmTle()
                    Rect = Rect + 1
                    MTIT = "3"
                    Call FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                End If


                TAMT = 0
                TTINVA = 0
                TTNETA = 0
                MTTAXA = 0
                TBEPAY = 0
                TINAMT = 0
                TOUAMT = 0

                OFA = Rs5.Fields("CODE").Value
                OPKPI = Rs5.Fields("PINUMBER").Value
                ' MFT is cleared only on this path; the final-group branch leaves it at "N".
                MFT = ""
                Rs5.MoveNext()

            End If

        Loop
        ' After all groups, the batch totals line is printed at size 12 from the left boundary at
        ' the current CY. It shows AllNetAmt, AllTaxAmt and AllTtlAmt with two decimals.
        Printer.FontName = "標楷體"

        Printer.FontSize = 12

        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY
        Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & "本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))

        ' CY moves down one line plus 50, leaving a gap before the page-count line.
        CY = CY + LINH + 50
        ' XFont is rebuilt with the same face and size as the printer font, so the measured width
        ' matches the printed text.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", 11)
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        ' Right-aligns the page count so that it ends 150 units left of FldPnt9. Example: FldPnt9
        ' 10500 and a measured width of 80 give 10500 - 150 - 1200 = 9150. Pag is final here
        ' because no further pages are started.
        Printer.CurrentX = (FldPnt9 - 150) - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")

        ' The closing rule sits one line below the page count and spans the same width as the
        ' table rules.
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, , False, False)
        ' EndDoc sends the job to the printer before the recordsets are closed and the form is
        ' replaced by EXPALL.
        Printer.EndDoc()
        Call CloseRsConn()
        ' The message box blocks until the user confirms; only then does the form close and EXPALL
        ' appear.
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()
        EXPALL.Show()
        Exit Sub

    End Sub

End Class
