' Prints a paged report of amounts payable per factory and PI through the PowerPacks Printer
' object, after first fitting its columns to a fixed width. AmtPrtOLD shrinks the font from 11
' points until the widest value of every column, measured over all Rs4 rows, fits within 10773
' units, and then works out a left position for each column. After the print dialog it walks Rs5
' in CODE order. For each row it looks up the matching Rs7 account record, prints that factory/PI
' group's lines from Rs4, and prints a factory subtotal whenever CODE changes. Layout and amount
' values live in class fields (CY, PAGEREST, Pag, Rect, MTIT and the totals), which are set here
' before each call to ClmTle or FldKind.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing

Partial Public Class ExpAcnt1Rt
    Inherits Form

    ''' <summary>
    ''' In the printing branch it closes Rs1, Rs4 and Rs5 with their connections and then closes the
    ''' form, so those recordsets must be open on entry and can't be reused afterwards.
    ''' </summary>
    Sub AmtPrtOLD()

        ControlHide()
        '超出右邊界設定
        FONTSZ = 11
        ' DifLen starts at 0 so the fitting loop runs at least once.
        DifLen = 0
        ' Each pass remeasures every column at the current FONTSZ. The loop ends once at least 16
        ' units of slack remain, which keeps EaMLen at 1 or more.
        Do While DifLen < 16
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' Column maxima are cleared on every pass because a smaller font gives smaller widths;
            ' keeping the old values would stop the loop from ever fitting.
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
            ' Rs4 is rewound on each pass and left at EOF, which is why the print loop requeries
            ' it before seeking.
            Rs4.MoveFirst()
            Do While Not Rs4.EOF
                ' Each value is measured with XFont and scaled by 15, the same factor used to
                ' place the page count at the end, so widths add directly to FldPnt positions.
                ' FldLen keeps the widest value seen across all rows. Column 1 includes the fixed
                ' suffix text appended to the factory code.
                Text61.Text = CStr(g.MeasureString(CStr(Rs4.Fields("FCTY").Value & "工廠代"), XFont).Width * 15)
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                Text62.Text = CStr(g.MeasureString(CStr(Rs4.Fields("PINO").Value), XFont).Width * 15)
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = CStr(g.MeasureString(CStr(Rs4.Fields("SRCN").Value), XFont).Width * 15)
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                ' Text56, trimmed, picks the number field sized for column 4: '2' OURNBR, '3'
                ' PINBR, '4' FCTYNBR, and anything else, blank included, NBR.
                If Trim(Text56.Text) = "2" Then
                    Text64.Text = CStr(g.MeasureString(CStr(Rs4.Fields("OURNBR").Value), XFont).Width * 15)
                ElseIf Trim(Text56.Text) = "3" Then
                    Text64.Text = CStr(g.MeasureString(CStr(Rs4.Fields("PINBR").Value), XFont).Width * 15)
                ElseIf Trim(Text56.Text) = "4" Then
                    Text64.Text = CStr(g.MeasureString(CStr(Rs4.Fields("FCTYNBR").Value), XFont).Width * 15)
                Else
                    Text64.Text = CStr(g.MeasureString(CStr(Rs4.Fields("NBR").Value), XFont).Width * 15)
                End If
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Text65.Text = CStr(g.MeasureString(CStr(Rs4.Fields("PSHQTY").Value), XFont).Width * 15)
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Text66.Text = CStr(g.MeasureString(CStr(Rs4.Fields("UNIT").Value), XFont).Width * 15)
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                ' Columns 7, 9 and 11 are the fixed 'NT$' prefix, so they measure the same on
                ' every row.
                Text67.Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                Text68.Text = CStr(g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15)
                ' Cost is rounded to three decimals through Format before multiplying, so column
                ' 10 sizes quantity times the rounded cost: cost 1.23456 and quantity 10 give
                ' 1.235 × 10 = '12.35'.
                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000"))
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                Text69.Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Text610.Text = CStr(g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width * 15)
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Text611.Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                ' SAMT runs over all Rs4 rows here, so column 12 is sized for a cumulative figure,
                ' which is largest at the end when amounts are positive.
                SAMT = SAMT + (ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value)
                Text612.Text = CStr(g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15)
                If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Rs4.MoveNext()
            Loop
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' Slack is 10773 minus the column total minus 20. The 20 covers the 17 units of fixed
            ' +3 and +2 offsets added in the position chain below. For example, TtlWidth 9000
            ' gives DifLen 1753.
            DifLen = (10773 - TtlWidth) - 20
            If DifLen >= 16 Then
                ' The position chain adds EaMLen sixteen times, so each gap is one sixteenth of
                ' the slack, truncated: Int(1753/8/2) = Int(109.56) = 109, and padding uses 1744
                ' of the 1753 units.
                EaMLen = Int((DifLen / 8) / 2)
            Else
                ' Too little slack, so the font shrinks by one point and every column is measured
                ' again.
                FONTSZ -= 1
            End If
        Loop
        'Field Index Point Set
        FldPnt1 = 400 '基本LEFT
        ' Positions build left to right from FldPnt1. Each FldChr is where a column's text starts
        ' and each FldPnt is the boundary after it, with EaMLen padding on both sides. With the
        ' example figures, FldPnt9 = 400 + 17 + 9000 + 16 × 109 = 11161, within 400 + 10773.
        FldChr1 = FldPnt1 + 3 + EaMLen '常數
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen '常數
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen '常數
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen  '常數
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' The −2 cancels the +2, so quantity text starts right after the padding. FldChr7, 9 and
        ' 11 place each NT$ prefix the same way, and the amount after each prefix starts the
        ' prefix width plus 2 to its right, with no padding between them.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2  '常數
        'Export Quantity
        FldChr6 = FldChr5 + FldLen5 + 2  '常數
        '單位
        FldPnt6 = FldChr6 + FldLen6 + EaMLen
        FldChr7 = FldPnt6 + 2 + EaMLen - 2 '常數 NT$
        FldChr8 = FldChr7 + FldLen7 + 2 '常數
        FldPnt7 = FldChr8 + FldLen8 + EaMLen
        FldChr9 = FldPnt7 + 2 + EaMLen - 2 '常數 NT$
        FldChr10 = FldChr9 + FldLen9 + 2 '常數
        FldPnt8 = FldChr10 + FldLen10 + EaMLen
        FldChr11 = FldPnt8 + 2 + EaMLen - 2 '常數 NT$
        FldChr12 = FldChr11 + FldLen11 + 2 '常數
        ' FldPnt9 is the right end of every horizontal rule and the anchor for right-aligning the
        ' page count.
        FldPnt9 = FldChr12 + FldLen12 + EaMLen '常數
        ' The dialog appears only when FSTPRT is 'Y'. Afterwards FSTPRT becomes 'N' on OK and
        ' 'STOP' otherwise, so any other incoming value prints without asking.
        If FSTPRT = "Y" Then

            ' ShowDialog returns a DialogResult in which 1 is OK, so Cancel or closing the dialog
            ' leads to the STOP branch.
            AA = PDialog1.ShowDialog
            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
            End If
        End If
        ' On cancel nothing is printed and no recordset is closed. Only the return button is
        ' shown, sized with the ScrRate factors.
        If FSTPRT = "STOP" Then
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = 2500 * ScrRate
            CmdEnd.Left = 2000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 5600 * ScrRate2

        Else

            ' PAGEREST is reset to this height after every page break and compared with multiples
            ' of LINH before anything is drawn.
            PAGEHIGH = 13800

            PAGEREST = PAGEHIGH
            ' CX and CY start at 400, the same value as FldPnt1, and are reset to it on each new
            ' page.
            CX = 400
            CY = 400
            Printer.FontName = "TIMES NEW ROMAN"
            '實線
            Printer.DrawStyle = 0
            '設定Rect為1
            Rect = 1
            '設定頁次為1
            Pag = 1
            '廠商貨款,總貨款=0
            SAMT = 0
            ' These factory-level totals grow once per factory/PI group and are cleared after each
            ' factory subtotal.
            TAMT = 0
            TTINVA = 0
            TTNETA = 0
            MTTAXA = 0
            TBEPAY = 0
            TINAMT = 0
            TOUAMT = 0
            MFT = " "
            EXT = " "
            ' Requery(-1) refreshes Rs5 before the CODE index is set, so rows are visited in CODE
            ' order and equal codes sit together, which the subtotal test depends on.
            Rs5.Requery(-1)
            Rs5.Index = "CODE"
            Rs5.MoveFirst()
            ' OFA holds the CODE whose subtotal is being gathered, and the next row's CODE is
            ' compared with it after each pass.
            OFA = Rs5.Fields("CODE").Value
            If OFA = "ZZZZZZZZ" Then
                OFA = ""
            End If
            Do While Rs5.EOF = False
                ExpTableStru.MFA = Rs5.Fields("CODE").Value
                ' 'ZZZZZZZZ' marks a row with no factory. MFA becomes '' for the Rs4 seek, while
                ' ACFA keeps the marker so the Rs7 branch prints the no-factory name instead of a
                ' code.
                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If
                ' Each Rs5 row names one PI and packing number. RCT starts at 0 and becomes 1 only
                ' at the last Rs4 line of this group.
                PKPI = Rs5.Fields("PINUMBER").Value
                PKBT = Rs5.Fields("PKNO").Value
                RCT = 0
                ' Rs7 and Conn7 are closed at the end of every pass, so OpenFaAcnt has to provide
                ' an open Rs7 before the requery and Seek below.
                OpenFaAcnt()

                Rs7.Requery(-1)
                Rs7.Index = "PINUMBER"
                ' Seek on the PINUMBER index lands on the first row for this PI. If there is none,
                ' it lands at EOF and the Else branch zeroes every value.
                Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
                If Rs7.EOF = False Then
                    Do While Rs7.EOF = False
                        ' Among rows with the same PI, only the one whose PKNO also matches
                        ' supplies the amounts.
                        If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                            '廠商簡稱+廠商代碼
                            If ACFA = "ZZZZZZZZ" Then
                                MSNM = "無工廠"
                            Else
                                ' The printed name is SNME followed by CODE when SNME is present
                                ' and not blank, otherwise CODE alone.
                                If Not IsDBNull(Rs7.Fields("SNME").Value) AndAlso Trim(Rs7.Fields("SNME").Value) <> "" Then
                                    MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value
                                Else
                                    MSNM = Rs7.Fields("CODE").Value
                                End If
                            End If
                            '折扣
                            If Not IsDBNull(Rs7.Fields("DSCNT").Value) Then
                                MDCNT = Rs7.Fields("DSCNT").Value
                            Else
                                MDCNT = 0
                            End If
                            '折扣後金額
                            If Not IsDBNull(Rs7.Fields("PSHAMT").Value) Then
                                NTSHA = Rs7.Fields("PSHAMT").Value
                            Else
                                NTSHA = 0
                            End If

                            '退貨折讓 應稅金額
                            If Not IsDBNull(Rs7.Fields("UNTAXAMT").Value) Then
                                NTAXA = Rs7.Fields("UNTAXAMT").Value
                                ' Nullable amounts are read as a number for arithmetic and as
                                ' formatted text for printing. A null gives 0 and an empty string,
                                ' so it prints blank rather than 0.0.
                                CTAXA = Format(Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0")
                            Else
                                NTAXA = 0
                                CTAXA = ""
                            End If
                            ' Decimals shrink as the value grows: above 9999 none (12345.6 →
                            ' '12346'), from 1000 to 9999 one (1234.56 → '1234.6'), below 1000 two
                            ' (12.346 → '12.35').
                            If Not IsDBNull(Rs7.Fields("UNPCNT").Value) Then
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
                            '應各笆n金額
                            If Not IsDBNull(Rs7.Fields("UNNETAMT").Value) Then
                                NUNETA = Rs7.Fields("UNNETAMT").Value
                            Else
                                NUNETA = 0
                            End If
                            '發票金額
                            If Not IsDBNull(Rs7.Fields("UNINVAMT").Value) Then
                                NTINVA = Rs7.Fields("UNINVAMT").Value
                            Else
                                NTINVA = 0
                            End If
                            '預收餘額
                            If Not IsDBNull(Rs7.Fields("ADVREST").Value) Then
                                NAVRS = Rs7.Fields("ADVREST").Value
                                CAVRS = Format(Rs7.Fields("ADVREST").Value, "###,###,##0.0")
                            Else
                                NAVRS = 0
                                CAVRS = ""
                            End If
                            '進廠分攤備註A
                            If Not IsDBNull(Rs7.Fields("INARMK").Value) Then
                                MINRA = Rs7.Fields("INARMK").Value
                            Else
                                MINRA = ""
                            End If
                            '進廠分攤備註B
                            If Not IsDBNull(Rs7.Fields("INBRMK").Value) Then
                                MINRB = Rs7.Fields("INBRMK").Value
                            Else
                                MINRB = ""
                            End If
                            '進廠分攤金額A
                            If Not IsDBNull(Rs7.Fields("OTINA").Value) Then
                                MINAA = Rs7.Fields("OTINA").Value
                                CINAA = Format(Rs7.Fields("OTINA").Value, "###,###,##0.0")
                            Else
                                MINAA = 0
                                CINAA = ""
                            End If
                            '進廠分攤金額B
                            If Not IsDBNull(Rs7.Fields("OTINB").Value) Then
                                MINAB = Rs7.Fields("OTINB").Value
                                CINAB = Format(Rs7.Fields("OTINB").Value, "###,###,##0.0")
                            Else
                                MINAB = 0
                                CINAB = ""
                            End If
                            '出廠分攤備註A
                            If Not IsDBNull(Rs7.Fields("OUTARMK").Value) Then
                                MOURA = Rs7.Fields("OUTARMK").Value
                            Else
                                MOURA = ""
                            End If
                            '出廠分攤備註B
                            If Not IsDBNull(Rs7.Fields("OUTBRMK").Value) Then
                                MOURB = Rs7.Fields("OUTBRMK").Value
                            Else
                                MOURB = ""
                            End If
                            '出廠分攤金額A
                            If Not IsDBNull(Rs7.Fields("OTOUTA").Value) Then
                                MOUAA = Rs7.Fields("OTOUTA").Value
                                COUAA = Format(Rs7.Fields("OTOUTA").Value, "###,###,##0.0")
                            Else
                                MOUAA = 0
                                COUAA = ""
                            End If
                            '出廠分攤金額B
                            If Not IsDBNull(Rs7.Fields("OTOUTB").Value) Then
                                MOUAB = Rs7.Fields("OTOUTB").Value
                                COUAB = Format(Rs7.Fields("OTOUTB").Value, "###,###,##0.0")
                            Else
                                MOUAB = 0
                                COUAB = ""
                            End If
                            '已付金額
                            If Not IsDBNull(Rs7.Fields("PPAIDAMT").Value) Then
                                NPPAYA = Rs7.Fields("PPAIDAMT").Value
                                CPPAYA = Format(Rs7.Fields("PPAIDAMT").Value, "###,###,##0.0")
                            Else
                                NPPAYA = 0
                                CPPAYA = ""
                            End If
                            '未付金額
                            If Not IsDBNull(Rs7.Fields("NOPAYAMT").Value) Then
                                NTNOPAY = Rs7.Fields("NOPAYAMT").Value
                                CTNOPAY = Format(Rs7.Fields("NOPAYAMT").Value, "###,###,##0.0")
                            Else
                                NTNOPAY = 0
                                CTNOPAY = ""
                            End If
                            '本期應付
                            NBEPAY = CDbl(Format(CDbl(Format(NTSHA * (1 - MDCNT / 100), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0"))
                            ' A negative result, such as when the paid amount exceeds the rest, is
                            ' clamped to 0 and prints as '0.0'.
                            If NBEPAY < 0 Then NBEPAY = 0
                            CBEPAY = Format(NBEPAY, "###,###,##0.0")

                            ' MoveLast followed by MoveNext puts Rs7 at EOF. That is how this loop
                            ' exits after a match, and the Rs4 and Rs5 loops end the same way.
                            Rs7.MoveLast()
                            Rs7.MoveNext()
                        Else

                            ' Rows are in PINUMBER order, so reaching another PI means no row had
                            ' the matching PKNO. The values are zeroed, MSNM falls back to the
                            ' factory code, and the loop ends.
                            If Rs7.Fields("PINUMBER").Value <> PKPI Then
                                MDCNT = 0 '折扣
                                MSNM = ExpTableStru.MFA '廠商簡稱代碼
                                NTSHA = 0  '折扣後金額
                                NTAXA = 0  '退貨折讓(應稅)金額
                                CTAXA = ""
                                CTXPT = ""
                                NUNETA = 0  '應各笆n金額
                                NTINVA = 0  '發票金額
                                MINRA = ""  '進廠分攤備註A
                                MINRB = ""  '進廠分攤備註B
                                MINAA = 0  '進廠分攤金額A
                                MINAB = 0  '進廠分攤金額B
                                CINAA = ""  '進廠分攤金額A
                                CINAB = ""  '進廠分攤金額B
                                MOURA = ""  '出廠分攤備註A
                                MOURB = ""  '出廠分攤備註B
                                MOUAA = 0  '出廠分攤金額A
                                MOUAB = 0  '出廠分攤金額B
                                COUAA = ""  '出廠分攤金額A
                                COUAB = ""  '出廠分攤金額B
                                NTNOPAY = 0   '未付金額
                                CTNOPAY = ""   '未付金額
                                NBEPAY = 0  '本期應付金額
                                CBEPAY = ""
                                Rs7.MoveLast()
                                Rs7.MoveNext()
                            Else
                                ' Same PI but a different PKNO, so the next row is tried.
                                Rs7.MoveNext()

                            End If
                        End If
                    Loop
                Else
                    MDCNT = 0
                    MSNM = ExpTableStru.MFA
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
                ' Closed on every pass so that OpenFaAcnt can reopen them for the next Rs5 row.
                Rs7.Close() : Conn7.Close()
                ' Discount percent as text with two decimals, e.g. 5 → '5.00'.
                CDCNT = Format(MDCNT, "#0.00")
                MFT = "N"
                ' After the requery, Seek on the factory code alone with the FCTYPINO index lands
                ' on that factory's first row. The loop then stops at the first row that belongs
                ' to another factory.
                Rs4.Requery(-1)
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                If Not Rs4.EOF Then
                    Do While Not Rs4.EOF
                        ' Only this factory's rows whose PINO equals the Rs5 PI are printed; other
                        ' PIs of the same factory are skipped.
                        If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then

                            ' Peeks at the next row to learn whether the current line ends its
                            ' group, then steps back. RCT = 1 marks the group's last line, which
                            ' brings on the group summary below.
                            Rs4.MoveNext()

                            If Not Rs4.EOF Then
                                LASTREC = "N"
                                If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                                    RCT = 0
                                    MFT = "N"
                                Else
                                    ' MFT becomes 'Y' only when the group ends and the next row is
                                    ' another PI of the same factory.
                                    If Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then
                                        RCT = 1 '該廠商之第一筆
                                        MFT = "Y"
                                    Else
                                        RCT = 1
                                        MFT = "N"
                                    End If
                                End If

                                Rs4.MovePrevious()
                            Else
                                ' The current line is the last Rs4 row of all. LASTREC = 'Y' later
                                ' ends the Rs5 walk too.
                                LASTREC = "Y"
                                RCT = 1
                                Rs4.MovePrevious()
                            End If
                            ' The line amount is cost × shipped quantity rounded to one decimal,
                            ' e.g. 12.5 × 3 = '37.5', and SAMT adds these across the group.
                            NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            '*********************************************************************
                            ' 出貨數量*單價=廠商貨款
                            '採購單金額累計
                            '採購金額減折扣=應付採購金額
                            '小數第一位數四捨五入
                            CSAMT = Format(SAMT, "###,###,##0.0")
                            ' Discount and net are recomputed from the running SAMT on every line,
                            ' so after the last line they cover the whole group: SAMT 1000.0 at
                            ' MDCNT 5 gives 50.0 and 950.0.
                            NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")
                            '*********************************************************************
                            If Rect = 1 Then
                                ClmTle()
                                Rect = Rect + 1
                            End If
                            If RCT = 1 Then
                                ' The group's closing rows need room for five lines. With less
                                ' left, the page is closed with a thick rule and the titles are
                                ' reprinted first.
                                If PAGEREST >= LINH * 5 Then
                                    ' When DORS is '2' the last line uses MTIT '1', otherwise
                                    ' '1-0'. MTIT '2' is set for the FldKind call after the rule
                                    ' drawn from FldPnt1 to FldPnt9.
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                    Else
                                        MTIT = "1-0"
                                    End If
                                    FldKind()
                                    Rect = Rect + 1
                                    MoreRec = MoreRec + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line((FldPnt1), (CY), (FldPnt9), (CY))
                                    MTIT = "2"
                                    FldKind()
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line((FldPnt1), (CY), (FldPnt9), (CY))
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
                                    FldKind()
                                    MoreRec = MoreRec + 1
                                    Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line((FldPnt1), (CY), (FldPnt9), (CY))
                                    MTIT = "2"
                                    FldKind()
                                End If
                                ' A group's amounts are added to the factory totals only at its
                                ' last line. SAMT and the allocation amounts are then cleared so
                                ' the next group starts from zero.
                                TAMT = TAMT + SAMT
                                TTINVA = TTINVA + NTINVA
                                TTNETA = TTNETA + NUNETA  '應各笆n金額
                                MTTAXA = MTTAXA + NTAXA  '退貨折讓應稅金額
                                TBEPAY = TBEPAY + NBEPAY  '本期應付金額
                                CTAMT = Format(TAMT, "###,###,##0.0")
                                TINAMT = TINAMT + MINAA + MINAB
                                TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0
                                MINAB = 0
                                MOUAA = 0
                                MOUAB = 0
                                SAMT = 0
                            Else
                                ' A non-final line needs one line of room and prints a row only
                                ' when DORS is '2'. With any other DORS, only each group's closing
                                ' rows appear.
                                If PAGEREST >= LINH Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1"
                                        FldKind()
                                        MoreRec = MoreRec + 1
                                    End If
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line((FldPnt1), (CY), (FldPnt9), (CY))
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
                            End If

                            ' A normal line steps to the next row, while the very last Rs4 row
                            ' drives the recordset to EOF to end the loop.
                            If LASTREC <> "Y" Then
                                Rs4.MoveNext()
                            Else
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        Else
                            ' Another PI of the same factory is skipped. Reaching another factory
                            ' clears the group amounts and ends the loop.
                            If Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then

                                Rs4.MoveNext()
                            Else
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
                Else
                    ' No Rs4 row for this factory, so nothing prints and the group amounts are
                    ' cleared.
                    SAMT = 0
                    MINAA = 0
                    MINAB = 0
                    MOUAA = 0
                    MOUAB = 0
                    MFT = " "
                End If
                ' The factory subtotal prints when the next Rs5 row has a different CODE or none
                ' is left. When LASTREC is 'Y', the subtotal prints and Rs5 is sent to EOF, which
                ' ends the report.
                If LASTREC <> "Y" Then
                    Rs5.MoveNext()
                    If Rs5.EOF OrElse Rs5.Fields("CODE").Value <> OFA Then
                        '廠商之小計
                        CTINVA = Format(TTINVA, "###,###,##0.0")
                        CTNETA = Format(TTNETA, "###,###,##0.0")
                        CTXAMT = Format(MTTAXA, "###,###,##0.0")
                        CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                        CINAMT = Format(TINAMT, "###,###,##0.0")
                        COUAMT = Format(TOUAMT, "###,###,##0.0")
                        ' The subtotal (MTIT '3') needs two lines, or a new page is started first.
                        ' After it, CY and PAGEREST move by one LINH and a thick rule closes the
                        ' factory.
                        If PAGEREST >= LINH * 2 Then

                            MTIT = "3"
                            FldKind()
                            Printer.DrawWidth = 4
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            Printer.Line(FldPnt1, CY, FldPnt9, CY)
                        Else
                            Printer.DrawWidth = 4
                            Printer.Line((FldPnt1), (CY), (FldPnt9), (CY))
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
                        ' Totals are cleared and OFA moves to the new CODE so that the next
                        ' comparison follows the next factory.
                        TAMT = 0
                        TTINVA = 0
                        TTNETA = 0
                        MTTAXA = 0
                        TBEPAY = 0
                        TINAMT = 0
                        TOUAMT = 0
                        If Not Rs5.EOF Then OFA = Rs5.Fields("CODE").Value

                    End If
                    MFT = " "

                Else
                    '廠商之小計
                    CTINVA = Format(TTINVA, "###,###,##0.0")
                    CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0")
                    COUAMT = Format(TOUAMT, "###,###,##0.0")
                    If PAGEREST >= LINH * 2 Then
                        MTIT = "3"
                        FldKind()
                    Else
                        Printer.DrawWidth = 4
                        Printer.Line((FldPnt1), (CY), (FldPnt9), (CY))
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
                    TAMT = 0
                    TTINVA = 0
                    TTNETA = 0
                    MTTAXA = 0
                    TBEPAY = 0
                    TINAMT = 0
                    TOUAMT = 0
                    ' OFA is updated and Rs5 is then sent to EOF, making this the final pass.
                    OFA = Rs5.Fields("CODE").Value
                    Rs5.MoveLast()
                    Rs5.MoveNext()
                End If
            Loop
            ' AllNetAmt, AllTaxAmt and AllTtlAmt are not computed in this method. They are printed
            ' at the current CY below the last subtotal.
            Printer.FontName = "標楷體"
            Printer.FontSize = 12
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & "本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))
            CY = CY + LINH + 50
            Printer.DrawWidth = 4
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            '頁次
            Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
            Printer.CurrentY = CY
            Printer.Print("共 " & Pag & " 頁  結 束")
            Printer.Line((FldPnt1), (CY + LINH), (FldPnt9), (CY + LINH))
            ' EndDoc sends the built pages to the printer, and only then are the recordsets and
            ' their connections closed.
            Printer.EndDoc()
            Rs5.Close() : Conn5.Close()
            Rs4.Close() : Conn4.Close()
            Rs1.Close() : Conn1.Close()
            MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
            ' The form closes and EXPALL is shown, so nothing on this form runs after the report.
            Close() : EXPALL.Show()
        End If
    End Sub
End Class
