' Prints an amount report through the PowerPacks VB6 Printer object from two ADO recordsets: Rs4
' holds item rows and Rs5 holds records keyed by factory code and PI number. AmtPrt first measures
' every Rs4 row to size twelve columns, shrinking the font until they fit, then turns the spare
' width into column and rule positions. After a printer is chosen, each Rs5 record seeks its Rs4
' rows, which are printed as header, detail, subtotal and total rows through ClmTle and FldKind,
' both fed by form-level fields set here. It ends with batch totals and a page count, closes the
' recordsets and connections, and returns to the EXPALL form.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    '20130828
    Public Sub AmtPrt()
        ' LASTREC is cleared on each call, so no marker from an earlier run carries into this one.
        LASTREC = ""
        ControlHide()
        ' The fitting loop starts at 11 points and only ever steps the size down, one point per
        ' pass that does not fit.
        FONTSZ = 11
        ' Seeding DifLen with 0 makes the Do While test fail-safe, so at least one full measuring
        ' pass runs before any width is trusted.
        DifLen = 0
        ' Each pass re-measures every Rs4 row at the current FONTSZ. The loop repeats until the
        ' spare width DifLen reaches at least 16, which is enough to give each of the 16 padding
        ' slots a width of at least one unit.
        Do While DifLen < 16
            ' XFont exists only for measuring in this loop; the Printer gets its own FontName
            ' below. Both measure through g and scale the result by 15, so the widths stay
            ' comparable to the layout constants below.
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' All twelve running maxima are reset on each pass, because a smaller font must be
            ' measured from scratch. A maximum left from a larger font would never shrink.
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

            ' SAMT is reset here because column 12 measures a running total across all rows, and
            ' that total must restart on each pass.
            TAMT = 0
            SAMT = 0
            PIRECNO = 1
            ' The measuring pass always starts from the first row and walks Rs4 in its current
            ' order to EOF. It leaves the cursor at EOF, and the print stage below repositions it
            ' with Requery and Seek.
            Rs4.MoveFirst()
            Do While Not Rs4.EOF
                ' Text6 boxes are used as scratch holders for each measured width, as text that
                ' CDbl reads back. Column 1 measures the FCTY value with the label 工廠代 appended,
                ' so the column is wide enough for that heading text as well.
                Text6(1).Text = CStr(g.MeasureString(CStr(Rs4.Fields("FCTY").Value & "工廠代"), XFont).Width * 15)  '工廠代
                If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                Text6(2).Text = CStr(g.MeasureString(CStr(Rs4.Fields("PINO").Value), XFont).Width * 15)   '裝 貨 單
                If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                Text6(3).Text = CStr(g.MeasureString(CStr(Rs4.Fields("SRCN").Value), XFont).Width * 15)   '裁剪批號
                If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                ' Text5(6) chooses which order-number field fills column 4: "2" takes OURNBR, "3"
                ' takes PINBR, "4" takes FCTYNBR, and any other value, blank included, falls back
                ' to NBR.
                If Trim(Text5(6).Text) = "2" Then
                    Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("OURNBR").Value), XFont).Width * 15)   'OGR工單號
                Else
                    If Trim(Text5(6).Text) = "3" Then
                        Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("PINBR").Value), XFont).Width * 15)   '成衣工單號
                    Else
                        If Trim(Text5(6).Text) = "4" Then
                            Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("FCTYNBR").Value), XFont).Width * 15)   '內部工單號
                        Else
                            Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("NBR").Value), XFont).Width * 15)   '外部工單號/裁剪證
                        End If
                    End If
                End If
                If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                Text6(5).Text = CStr(g.MeasureString(CStr(Rs4.Fields("PSHQTY").Value), XFont).Width * 15)   '數 量
                If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                Text6(6).Text = CStr(g.MeasureString(CStr(Rs4.Fields("UNIT").Value), XFont).Width * 15)    '單 位
                If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                ' Columns 7, 9 and 11 always hold the literal NT$, so their width is the same for
                ' every row. They are measured inside the loop only so that they follow the
                ' current font size.
                Text6(7).Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                ' The unit price is measured as it will print, with three decimals. For example, a
                ' CST of 12.5 is measured as the string "12.500".
                Text6(8).Text = CStr(g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15)     '單 價
                ' MQUP holds the price already rounded to three decimals. Both the line amount
                ' measured for column 10 and the SAMT running total below use this rounded value,
                ' not the raw CST.
                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000"))
                If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                Text6(9).Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                Text6(10).Text = CStr(g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15)  '小 計
                If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                Text6(11).Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)
                ' SAMT grows row by row, so column 12 ends up sized for the largest running total
                ' seen. With non-negative amounts, that is normally the last one.
                SAMT = SAMT + ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value
                Text6(12).Text = CStr(g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15)
                If CDbl(Text6(12).Text) > FldLen12 Then FldLen12 = CDbl(Text6(12).Text)
                Rs4.MoveNext()
            Loop
            ' TtlWidth is the sum of the twelve widest texts, that is, the width the columns need
            ' with no padding at all.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 +
                        FldLen5 + FldLen6 + FldLen7 + FldLen8 +
                        FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' For example, with TtlWidth 9000 the spare width is 10773 − 9000 − 20 = 1753. Any
            ' result below 16, negative included, forces another pass at a smaller font.
            DifLen = 10773 - TtlWidth - 20
            If DifLen >= 16 Then
                ' The spare width is split into 16 equal padding slots, two for each of the 8
                ' ruled cells. With DifLen 1753 this gives Int(1753 / 8 / 2) = Int(109.56) = 109
                ' per slot, and the remainder below one slot is dropped.
                EaMLen = Int(DifLen / 8 / 2)
            Else
                ' Only the font shrinks; EaMLen keeps its value from the last pass that fit. The
                ' loop exits with DifLen ≥ 16, so EaMLen is always set by the time the layout
                ' below reads it.
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' FldPnt values are x positions of the vertical rules and FldChr values are x positions
        ' where text starts. Every later position is built from FldPnt1 by adding widths and
        ' padding in order, so a change to any width shifts everything to its right.
        FldPnt1 = 400
        ' Each cell gets EaMLen padding on both sides of its text. The extra +3 or +2 keeps text
        ' off the rule line.
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' From here, pairs of fields share one ruled cell: 5 with 6, 7 with 8, 9 with 10, and 11
        ' with 12. The first field of each pair takes the cell's left padding minus 2, and the
        ' second sits just 2 past it with no padding between them.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2
        ' FldChr6 has no FldPnt of its own because quantity and unit share the cell that FldPnt5
        ' opens. The same holds for fields 8, 10 and 12.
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
        ' FldPnt9 is the right-hand rule. It closes the table, and every horizontal Printer.Line
        ' below spans from FldPnt1 to it. Adding up the sixteen EaMLen terms uses the whole spare
        ' width DifLen, rounded down.
        FldPnt9 = FldChr12 + FldLen12 + EaMLen

        ' Because FSTPRT is set to "Y" just above, the printer dialog below is shown on every
        ' call.
        FSTPRT = "Y"
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> Windows.Forms.DialogResult.OK Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ' Choosing Cancel, or anything other than OK, sets FSTPRT to "STOP". That skips
                ' all printing and only restores the form's size before closing.
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                ' rundll32 printui with /y makes the chosen printer the Windows default. Any
                ' double quotes are stripped from the name so that the name can be wrapped in
                ' quotes on the command line.
                Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(ChoPrinter, """", "")), AppWinStyle.MinimizedFocus, False)
                ' The Printer object is created only after the default printer has been switched,
                ' because this Printer object prints to the default printer.
                Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer()
            End If
        End If
        ' Everything from here to EndDoc runs only when a printer was confirmed.
        If FSTPRT <> "STOP" Then
            ' The page budget PAGEREST starts at 14500 on each page and is reset to it after every
            ' NewPage. CY and CX restart at 400, the same left margin as FldPnt1.
            PAGEHIGH = 14500
            PAGEREST = PAGEHIGH
            CX = 400
            CY = 400
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.DrawStyle = CType(0, Short) '實心
            ' Rect = 1 means the column header has not yet been printed on the current page. Only
            ' the value 1 is tested here; later increments just move it off 1.
            Rect = 1
            Pag = 1
            ' All amount accumulators restart for this print run, so totals never include rows
            ' from an earlier call.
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

            ' Rs5 is requeried and then ordered by its CODEPINO index before the first and last
            ' records are read, so "last" means last in that index order.
            Rs5.Requery(-1)
            Rs5.Index = "CODEPINO"
            ' The key of the last record, LASTMFA plus LASTPINO, is captured up front. The main
            ' loop compares each record against it to decide which branch runs.
            Rs5.MoveLast()
            LASTMFA = Rs5.Fields("CODE").Value
            LASTPINO = Rs5.Fields("PINUMBER").Value
            Rs5.MoveFirst()
            OFA = Rs5.Fields("CODE").Value
            ' ZZZZZZZZ is the factory code that the loop treats as "no factory". Here it is mapped
            ' to an empty OFA, and below it is mapped to an empty MFA with the label 無工廠.
            If OFA = "ZZZZZZZZ" Then OFA = ""
            OPKPI = Rs5.Fields("PINUMBER").Value
            Do While Not Rs5.EOF
                ' The first record whose PINUMBER and CODE both equal the last record's key takes
                ' this branch. Its closing MoveLast/MoveNext drives Rs5 to EOF, so it is always
                ' the final group printed. Every other record takes the Else branch, which ends
                ' with a plain MoveNext.
                If Rs5.Fields("PINUMBER").Value = LASTPINO And Rs5.Fields("CODE").Value = LASTMFA Then
                    ExpTableStru.MFA = Rs5.Fields("CODE").Value
                    ' MFA becomes the empty string for the ZZZZZZZZ code, because MFA is the
                    ' factory part of the Rs4 seek key below. ACFA keeps the raw code so that the
                    ' label can still be chosen.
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
                        ' The short name is used only when it is present and not blank. It is
                        ' printed with the code appended; otherwise the code alone is used as the
                        ' label.
                        If IsDBNull(Rs5.Fields("SNME").Value) = False AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
                            MSNM = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                        Else
                            MSNM = Rs5.Fields("CODE").Value
                        End If
                    End If
                    ' Each numeric Rs5 field falls back to 0 when it is NULL, and each
                    ' preformatted text falls back to "". This lets the arithmetic below run on
                    ' any record.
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
                        ' The C-prefixed strings are printed forms with thousands separators and
                        ' one decimal. For example, 12345.67 prints as "12,345.7".
                        CTAXA = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0.0")
                    Else
                        NTAXA = 0
                        CTAXA = ""
                    End If
                    If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
                        ' The decimals shown shrink as the value grows. 12345.6 prints as "12346",
                        ' 1234.56 as "1234.6", and 12.3456 as "12.35", so large values keep a
                        ' narrower printed width.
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
                    ' Amount due = shipped amount after discount, rounded to one decimal, plus
                    ' tax, minus both in-adjustments, plus both out-adjustments, minus the amount
                    ' already paid, then rounded again. For example, NTSHA 10000, MDCNT 5, NTAXA
                    ' 475, MINAA 100, MOUAA 50 and NPPAYA 2000 give 9500.0 + 475 − 100 + 50 − 2000
                    ' = 7925.0.
                    NBEPAY = Format(CDbl(Format(NTSHA * (1 - MDCNT / 100), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                    ' A negative balance, which means overpaid, is shown and totalled as 0, so
                    ' TBEPAY only ever adds non-negative amounts.
                    If NBEPAY < 0 Then NBEPAY = 0
                    CBEPAY = Format(NBEPAY, "###,###,##0.0")
                    CDCNT = Format(MDCNT, "#0.00")
                    MFT = "N"
                    ' Rs4 is requeried and switched to the FCTYPINO index so that Seek can jump to
                    ' this group's first row by factory and PI number.
                    Rs4.Requery(-1)
                    Rs4.Index = "FCTYPINO"
                    ' If no row matches, Seek leaves Rs4 at EOF. The whole group body is then
                    ' skipped and only the total row below prints.
                    Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                    If Not Rs4.EOF Then
                        Do While Not Rs4.EOF
                            ' Rows are read while both the PI number and the factory still match.
                            ' The first row that differs goes to the Else branch, which closes the
                            ' group.
                            If (Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA) Then
                                RCT = 0
                                MFT = "N"
                                ' ClmTle prints the column header once per page: on the first
                                ' detail row, and again after each forced page break.
                                If Rect = 1 Then
                                    ClmTle()
                                    Rect = Rect + 1
                                End If
                                ' A detail row needs room for two lines. Otherwise the table is
                                ' closed with a thick rule and a new page with a fresh header is
                                ' started.
                                If PAGEREST >= LINH * 2 Then
                                    ' Detail rows print only when DORS is "2". Otherwise the loop
                                    ' still runs and sums every row, but only the subtotal and
                                    ' total rows appear.
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                        FldKind()
                                        MoreRec = MoreRec + 1
                                    End If
                                Else
                                    ' DrawWidth 4 draws the heavier rule that closes a page.
                                    ' DrawWidth 3 is used for the lighter rule above subtotal
                                    ' rows.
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
                                ' Each line amount is rounded to one decimal before it is added,
                                ' so the subtotal is a sum of printed values. For example, CST
                                ' 12.345 × PSHQTY 100 = 1234.5.
                                NISAM = Format(Rs4("CST").Value * Rs4("PSHQTY").Value, "#######0.0")
                                ISAMT = Format(NISAM, "###,###,##0.0")
                                SAMT = SAMT + NISAM
                                CSAMT = Format(SAMT, "###,###,##0.0")
                                ' The discount is recomputed from the whole running subtotal on
                                ' every row, not summed per row. For example, SAMT 1234.5 at MDCNT
                                ' 5 gives 61.725, which shows as 61.7, leaving a net of about
                                ' 1172.8.
                                NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                                CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                                NSNETAM = SAMT - NSDNTAM
                                CSNETAM = Format(NSNETAM, "###,###,##0.0")
                                ' The cursor is advanced first, so that EOF can be checked here.
                                ' Reaching the end of Rs4 while still in the group is the other
                                ' way a group closes.
                                Rs4.MoveNext()
                                If Rs4.EOF Then
                                    ' The subtotal needs four lines of room, not two. Otherwise it
                                    ' is moved with a fresh header onto a new page.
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
                                    ' The group's figures are added to the running totals only
                                    ' once, when its subtotal is printed. NTINVA, NUNETA, NTAXA
                                    ' and NBEPAY come from the Rs5 record, not from the summed
                                    ' rows.
                                    TAMT = TAMT + SAMT
                                    TTINVA += NTINVA
                                    TTNETA += NUNETA
                                    MTTAXA += NTAXA
                                    TBEPAY += NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")
                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    ' The adjustments and SAMT are zeroed right after being added,
                                    ' so a second subtotal in the same group cannot add them
                                    ' twice.
                                    MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                    SAMT = 0 '20120424
                                    ' MoveLast followed by MoveNext is how the row loop is ended:
                                    ' it parks Rs4 at EOF so the Do While exits.
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            Else
                                ' The row differs from the group key, so this branch prints the
                                ' subtotal that closes the group. MTIT always ends as "2" before
                                ' FldKind is called here; the "1"/"1-0" value chosen above is
                                ' overwritten.
                                RCT = 1
                                MFT = "N"
                                ' Five lines of room are required here, one more than in the EOF
                                ' case.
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

                                ' The same roll-up as in the EOF case: group figures go into the
                                ' totals, adjustments and SAMT are cleared, and Rs4 is forced to
                                ' EOF.
                                TAMT = TAMT + SAMT
                                TTINVA += NTINVA
                                TTNETA += NUNETA
                                MTTAXA += NTAXA
                                TBEPAY += NBEPAY
                                CTAMT = Format(TAMT, "###,###,##0.0")
                                TINAMT = TINAMT + MINAA + MINAB
                                TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                SAMT = 0 '20120424
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        Loop
                    End If
                    ' The totals are formatted only after the row loop, so the total row shows
                    ' every subtotal of this group.
                    CTINVA = Format(TTINVA, "###,###,##0.0")
                    CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0")
                    COUAMT = Format(TOUAMT, "###,###,##0.0")
                    ' The total row (MTIT "3") needs two lines. Otherwise it goes onto a new page
                    ' under a fresh header.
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
                    ' The totals are cleared after each Rs5 group, so every total row covers one
                    ' factory and PI number only.
                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
                    TINAMT = 0 : TOUAMT = 0
                    ' OFA and OPKPI take the key of the group just printed.
                    OFA = Rs5.Fields("CODE").Value
                    OPKPI = Rs5.Fields("PINUMBER").Value
                    ' MoveLast followed by MoveNext ends the Rs5 loop after this final group.
                    Rs5.MoveLast()
                    Rs5.MoveNext()
                Else

                    ' This branch handles every group except the final one. Its field loading and
                    ' row handling match the branch above; it differs only in how the total row is
                    ' closed and in how Rs5 advances.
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
                        If IsDBNull(Rs5.Fields("SNME").Value) = False AndAlso Trim(Rs5.Fields("SNME").Value) <> "" Then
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
                    ' This uses the same amount-due formula and zero floor as the final-group
                    ' branch.
                    NBEPAY = Format(CDbl(Format(NTSHA * (1 - MDCNT / 100), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                    If NBEPAY < 0 Then NBEPAY = 0
                    CBEPAY = Format(NBEPAY, "###,###,##0.0")
                    CDCNT = Format(MDCNT, "#0.00")
                    MFT = "N"
                    Rs4.Requery(-1)
                    Rs4.Index = "FCTYPINO"
                    ' If no row matches, this group also gets only its total row.
                    Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI}, SeekEnum.adSeekFirstEQ)
                    If Not Rs4.EOF Then
                        Do While Not Rs4.EOF
                            If (Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA) Then
                                RCT = 0
                                MFT = "N"
                                If Rect = 1 Then
                                    ClmTle()
                                    Rect = Rect + 1
                                End If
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
                                ' Line amounts are rounded to one decimal before being added to
                                ' SAMT, exactly as in the final-group branch.
                                NISAM = Format(Rs4("CST").Value * Rs4("PSHQTY").Value, "#######0.0")
                                ISAMT = Format(NISAM, "###,###,##0.0")
                                SAMT = SAMT + NISAM
                                CSAMT = Format(SAMT, "###,###,##0.0")
                                NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                                CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                                NSNETAM = SAMT - NSDNTAM
                                CSNETAM = Format(NSNETAM, "###,###,##0.0")
                                Rs4.MoveNext()
                                ' End of Rs4 closes the subtotal here as well, with the same
                                ' four-line room check.
                                If Rs4.EOF Then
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
                                    TTINVA += NTINVA
                                    TTNETA += NUNETA
                                    MTTAXA += NTAXA
                                    TBEPAY += NBEPAY
                                    CTAMT = Format(TAMT, "###,###,##0.0")
                                    TINAMT = TINAMT + MINAA + MINAB
                                    TOUAMT = TOUAMT + MOUAA + MOUAB
                                    MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                    SAMT = 0 '20120424
                                    Rs4.MoveLast()
                                    Rs4.MoveNext()
                                End If
                            Else
                                ' A row with a different key closes the group, with a five-line
                                ' room check.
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

                                ' The group figures roll into the totals, the adjustments are
                                ' cleared and Rs4 is forced to EOF, as above.
                                TAMT = TAMT + SAMT
                                TTINVA += NTINVA
                                TTNETA += NUNETA
                                MTTAXA += NTAXA
                                TBEPAY += NBEPAY
                                CTAMT = Format(TAMT, "###,###,##0.0")
                                TINAMT = TINAMT + MINAA + MINAB
                                TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                SAMT = 0 '20120424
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
                    ' Unlike the final group, a non-final group's total row is followed by one
                    ' more line step and a thick rule. This separates it from the next group.
                    If (PAGEREST >= LINH * 2) Then
                        MTIT = "3"
                        FldKind()
                        ' The thick rule is drawn one LINH below the total row, and PAGEREST is
                        ' reduced by the same amount to keep the page budget in step with CY.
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
                    ' Clearing the totals here keeps each group's total row independent of the
                    ' groups before it.
                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
                    TINAMT = 0 : TOUAMT = 0
                    OFA = Rs5.Fields("CODE").Value
                    OPKPI = Rs5.Fields("PINUMBER").Value
                    ' MFT is cleared before moving to the next Rs5 record.
                    MFT = ""
                    ' A plain MoveNext continues to the next group. The loop ends either through
                    ' the final-group branch or when Rs5 runs out.
                    Rs5.MoveNext()
                End If 'Rs5.Fields("PINUMBER").Value = LASTPINO
            Loop
            ' The closing lines switch to 標楷體, so the Chinese labels print in that face rather
            ' than in TIMES NEW ROMAN.
            Printer.FontName = "標楷體"
            Printer.FontSize = 12
            Printer.CurrentX = FldPnt1  '列印本批總貨款及總應稅應付
            Printer.CurrentY = CY
            ' AllNetAmt, AllTaxAmt and AllTtlAmt are not computed in this method. They are printed
            ' as they stand, with two decimals.
            Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & " 本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))
            ' The extra 50 adds a little space between the batch-total line and the page-count
            ' line.
            CY = CY + LINH + 50
            ' XFont is rebuilt in the footer font so that the page-count text can be measured at
            ' the size it will print.
            XFont = New Drawing.Font("標楷體", 11)
            Printer.DrawWidth = 4
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            ' The page count is right-aligned to end 150 units left of the right-hand rule. Its
            ' measured width uses the same ×15 scaling as the column widths.
            Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.Print("共 " & Pag & " 頁  結 束")
            ' The final rule is drawn one line below the page count, across the full table width.
            Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
            ' EndDoc sends the finished document to the printer chosen in the dialog.
            Printer.EndDoc()
            ' Rs5, Rs4 and Rs1 and their connections are closed only after printing. RsOp5, RsOp4
            ' and RsOp are reset so the state no longer shows them as open.
            Rs5.Close()
            Conn5.Close()
            RsOp5 = "N"
            Rs4.Close()
            Conn4.Close()
            RsOp4 = "N"
            ' The message box blocks until it is dismissed, so the form is resized and closed only
            ' after the user acknowledges it.
            Rs1.Close() : Conn1.Close() : RsOp = "" : MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
            ' The form's position and height are set from ScrRate, so the layout follows the
            ' screen scaling factor.
            Top = 0 : Left = 0 : Height = CInt(ScrRate * 6900) : Top = CInt(ScrRate * 9600)
        Else
            ' In the cancelled path nothing was printed and no recordset is closed here. Only the
            ' form geometry is restored.
            FSTPRT = "STOP"
            Top = 0 : Left = 0 : Height = CInt(ScrRate * 6900) : Top = CInt(ScrRate * 9600)
        End If
        ' The form closes on both paths, printed or cancelled.
        Me.Close()
        ' EXPALL is re-enabled and shown again, so control always returns to it when this method
        ' finishes.
        My.Forms.EXPALL.Enabled = True
        My.Forms.EXPALL.Show()
    End Sub
    '20130828
End Class
