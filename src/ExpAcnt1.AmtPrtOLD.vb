' Prints a report of Rs4 cost lines in two phases that share the form-level fields. A sizing pass
' scans every Rs4 row and keeps the widest measured text for each of twelve width slots. It lowers
' the Times New Roman size one point at a time until the slots fit, and the widths then fix the
' column positions used by every printed line. After an optional print dialog, a printing pass
' walks the Rs5 entries, takes account amounts from the matching Rs7 row, sums Rs4 line costs per
' invoice, and calls ClmTle and FldKind to print titles, rows, subtotals and factory totals,
' breaking pages on PAGEREST. It ends with batch totals and a page-count footer, closes its
' recordsets and connections, and returns to EXPALL.
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form
#Region "AmtPrt"
    ''' <summary>
    ''' Rs4, Rs5, g, PDialog1 and Printer are used without being opened here, so they must be ready
    ''' before this is called; ControlHide runs first.
    ''' </summary>
    Sub AmtPrtOLD()
        ControlHide()
        FONTSZ = 11
        ' Each pass re-measures all rows at FONTSZ and stops only once the summed widths leave at
        ' least 15 units of slack; DifLen starts at 0 to force the first pass.
        DifLen = 0 : Do While DifLen < 15
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Widths are reset on each pass so maxima measured at a larger font do not carry into
            ' a smaller one.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0
            FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldChr1 = 0
            FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0 : TAMT = 0 : PIRECNO = 1 : FldLen12 = 0 : SAMT = 0
            Rs4.MoveFirst()
            Do While Not Rs4.EOF = True

                ' Each width is MeasureString's width times 15, parked in a text box, parsed back
                ' with CDbl, and kept if it is the largest so far for its slot; the factory slot
                ' measures the code plus a fixed label.
                Text61.Text = (g.MeasureString(Rs4.Fields("FCTY").Value & "工廠代", XFont).Width) * 15                       '工代號
                If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                Text62.Text = g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15                                   '工單號  
                If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                Text63.Text = g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15                                   '料號 
                If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                ' Text56 picks the number field that is measured: "2" uses OURNBR, "3" PINBR, "4"
                ' FCTYNBR, and anything else NBR.
                If Trim(Text56.Text) = "2" Then                                                                            '帳號9
                    Text64.Text = g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15
                Else
                    If Trim(Text56.Text) = "3" Then                                                                        '帳號9
                        Text64.Text = g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15
                    Else
                        If Trim(Text56.Text) = "4" Then                                                                    '帳號9
                            Text64.Text = g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15
                        Else                                                                                               '帳號9
                            Text64.Text = g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15
                        End If
                    End If
                End If
                If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                '帳號3
                Text65.Text = g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15                                     '出貨數量
                If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Text66.Text = g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15                                       '單位
                If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Text67.Text = g.MeasureString("NT$", XFont).Width * 15                                                                     '單價1
                If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                Text68.Text = g.MeasureString(Format$(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15      '單價2
                ' MQUP holds the cost as text rounded to three decimals, so the line total and the
                ' SAMT sum both use the rounded cost; for example, 1.23456 enters as 1.235.
                MQUP = Format$(Rs4.Fields("CST").Value, "#####0.000")
                If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                '總價1
                Text69.Text = g.MeasureString("NT$", XFont).Width * 15                                                 '總價1
                If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Text610.Text = g.MeasureString(Format$(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15
                If CDbl(Text610.Text) > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Text611.Text = g.MeasureString("NT$", XFont).Width * 15                                                 '總價1
                If CDbl(Text611.Text) > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                SAMT = SAMT + MQUP * Rs4.Fields("PSHQTY").Value             '作為加總用不可以用Format
                '總價2
                Text612.Text = g.MeasureString(Format$(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text612.Text) > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Rs4.MoveNext()
            Loop
            ' Example: if the widths add to 10500, DifLen = 10773 - 10500 - 20 = 253 and EaMLen =
            ' Int((253 / 8) / 2) = 15. A total of 10740 gives a DifLen of 13, so the font drops a
            ' point and the scan repeats.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            DifLen = 10773 - TtlWidth - 20
            If DifLen >= 15 Then
                EaMLen = Int((DifLen / 8) / 2)
            Else
                ' Only the font of a rejected size is disposed; the accepted XFont stays assigned.
                FONTSZ = FONTSZ - 1 : XFont.Dispose()
            End If
        Loop
        ' Rules start at 400. Each column's text start (FldChr) sits EaMLen plus a few units after
        ' its left rule, and the next rule (FldPnt) sits EaMLen past the text width. With EaMLen
        ' 15 and FldLen1 900, FldChr1 is 418 and FldPnt2 is 1333.
        FldPnt1 = 400 : FldChr1 = FldPnt1 + 3 + EaMLen : FldPnt2 = FldChr1 + FldLen1 + EaMLen                           '工廠代號
        FldChr2 = FldPnt2 + 2 + EaMLen : FldPnt3 = FldChr2 + FldLen2 + EaMLen                                           '工單號
        FldChr3 = FldPnt3 + 2 + EaMLen : FldPnt4 = FldChr3 + FldLen3 + EaMLen                                           '料號
        FldChr4 = FldPnt4 + 2 + EaMLen : FldPnt5 = FldChr4 + FldLen4 + EaMLen                                           '帳號8
        ' Each of the last four ruled cells holds two pieces, such as quantity and unit or NT$ and
        ' a figure, set 2 units apart. FldPnt9 is the right edge that every horizontal rule
        ' reaches.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2 : FldChr6 = FldChr5 + FldLen5 + 2 : FldPnt6 = FldChr6 + FldLen6 + EaMLen      '貨款
        FldChr7 = FldPnt6 + 2 + EaMLen - 2 : FldChr8 = FldChr7 + FldLen7 + 2 : FldPnt7 = FldChr8 + FldLen8 + EaMLen      '貨款
        FldChr9 = FldPnt7 + 2 + EaMLen - 2 : FldChr10 = FldChr9 + FldLen9 + 2 : FldPnt8 = FldChr10 + FldLen10 + EaMLen   '貨款
        FldChr11 = FldPnt8 + 2 + EaMLen - 2 : FldChr12 = FldChr11 + FldLen11 + 2 : FldPnt9 = FldChr12 + FldLen12 + EaMLen
        ' The dialog is shown only while FSTPRT is "Y". Any result other than 1 (OK) sets "STOP";
        ' otherwise FSTPRT becomes "N", so the dialog is skipped on later calls.
        If FSTPRT = "Y" Then
            AA = PDialog1.ShowDialog()
            If AA <> 1 Then FSTPRT = "STOP" Else FSTPRT = "N"
        End If
        ' On cancel nothing is printed; a large CmdEnd button, scaled by ScrRate and ScrRate2,
        ' lets the user return.
        If FSTPRT = "STOP" Then
            CmdEnd.Visible = True
            CmdEnd.Text = "你選了取消, 請點一下這裏回主畫面 !!"
            CmdEnd.Top = 2500 * ScrRate
            CmdEnd.Left = 2000 * ScrRate2
            CmdEnd.Height = 600 * ScrRate
            CmdEnd.Width = 5600 * ScrRate2
        Else
            ' Pages are 13800 units tall with 400 margins, and PAGEREST tracks the space left.
            ' Rect = 1 makes the next printed row put the column titles first.
            PAGEHIGH = 13800 : PAGEREST = PAGEHIGH : CX = 400 : CY = 400
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.DrawStyle = 0
            Rect = 1 : Pag = 1 : SAMT = 0 : TAMT = 0 : TTINVA = 0.0# : TTNETA = 0.0# : MTTAXA = 0.0# : TBEPAY = 0.0#
            TINAMT = 0.0# : TOUAMT = 0.0# : MFT = " " : EXT = " "
            ' Rs5 is walked in CODE order. OFA remembers the factory code of the current group,
            ' and the ZZZZZZZZ placeholder is treated as blank.
            Rs5.Requery(-1) : Rs5.Index = "CODE" : Rs5.MoveFirst() : OFA = Rs5.Fields("CODE").Value
            If OFA = "ZZZZZZZZ" Then OFA = ""
            Do While Rs5.EOF <> True
                MFA = Rs5.Fields("CODE").Value
                ' Rows coded ZZZZZZZZ print with a blank factory but keep ACFA set to the
                ' placeholder, which later labels their company 無工廠.
                If Trim(MFA) = "ZZZZZZZZ" Then MFA = "" : ACFA = "ZZZZZZZZ" Else ACFA = MFA      '設定一個工廠代另一個空白, 以使報表印在一起
                PKPI = Rs5.Fields("PINUMBER").Value : PKBT = Rs5.Fields("PKNO").Value
                RCT = 0.0# : '報表的最後加總貨款用
                OpenFaAcnt()
                ' After OpenFaAcnt, Rs7 is reread and positioned with a first-equal seek (1) on
                ' the current PINUMBER.
                Rs7.Requery(-1) : Rs7.Index = "PINUMBER" : Rs7.Seek(PKPI, 1)
                If Not Rs7.EOF Then
                    Do While Not Rs7.EOF
                        ' Several Rs7 rows can share a PINUMBER. Only the one with the same PKNO
                        ' is used, rows with another PKNO are stepped over, and reaching a
                        ' different PINUMBER means there is no match.
                        If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                            If ACFA = "ZZZZZZZZ" Then MSNM = "無工廠" Else If Not IsDBNull(Rs7.Fields("SNME").Value) And Trim(Rs7.Fields("SNME").Value) <> "" Then MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value Else MSNM = Rs7.Fields("CODE").Value   '公司
                            If Not IsDBNull(Rs7.Fields("DSCNT").Value) Then MDCNT = Rs7.Fields("DSCNT").Value Else MDCNT = 0
                            If Not IsDBNull(Rs7.Fields("PSHAMT").Value) Then NTSHA = Rs7.Fields("PSHAMT").Value Else NTSHA = 0
                            If Not IsDBNull(Rs7.Fields("UNTAXAMT").Value) Then NTAXA = Rs7.Fields("UNTAXAMT").Value : CTAXA = Format$ _
                               (Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0") Else NTAXA = 0 : CTAXA = ""
                            ' Decimals shrink as the value grows: above 9999 none, from 1000 to
                            ' 9999 one, otherwise two, so 1234.56 prints as 1234.6.
                            If Not IsDBNull(Rs7.Fields("UNPCNT").Value) Then                               '未沖率
                                If Rs7.Fields("UNPCNT").Value > 9999 Then
                                    CTXPT = Format$(Rs7.Fields("UNPCNT").Value, "#####0")
                                Else
                                    If Rs7.Fields("UNPCNT").Value < 10000 And Rs7.Fields("UNPCNT").Value > 999 Then CTXPT = Format$ _
                                         (Rs7.Fields("UNPCNT").Value, "###0.0") Else CTXPT = Format$(Rs7.Fields("UNPCNT").Value, "##0.00")
                                End If
                            Else
                                CTXPT = ""
                            End If
                            If Not IsDBNull(Rs7.Fields("UNNETAMT").Value) Then NUNETA = Rs7.Fields("UNNETAMT").Value Else NUNETA = 0
                            If Not IsDBNull(Rs7.Fields("UNINVAMT").Value) Then NTINVA = Rs7.Fields("UNINVAMT").Value Else NTINVA = 0     '發票本幣金額
                            If Not IsDBNull(Rs7.Fields("ADVREST").Value) Then NAVRS = Rs7.Fields("ADVREST").Value : CAVRS = Format$(Rs7.Fields("ADVREST").Value, "###,###,##0.0") Else NAVRS = 0 : CAVRS = "" '轉貨
                            If Not IsDBNull(Rs7.Fields("INARMK").Value) Then MINRA = Rs7.Fields("INARMK").Value Else MINRA = ""             '已付服務費註
                            If Not IsDBNull(Rs7.Fields("INBRMK").Value) Then MINRB = Rs7.Fields("INBRMK").Value Else MINRB = ""
                            If Not IsDBNull(Rs7.Fields("OTINA").Value) Then MINAA = Rs7.Fields("OTINA").Value : CINAA = Format$ _
                              (Rs7.Fields("OTINA").Value, "###,###,##0.0") Else MINAA = 0 : CINAA = "" '已付服務費
                            If Not IsDBNull(Rs7.Fields("OTINB").Value) Then MINAB = Rs7.Fields("OTINB").Value : CINAB = Format$ _
                              (Rs7.Fields("OTINB").Value, "###,###,##0.0") Else MINAB = 0 : CINAB = ""      '已付服務費
                            If Not IsDBNull(Rs7.Fields("OUTARMK").Value) Then MOURA = Rs7.Fields("OUTARMK").Value Else MOURA = ""   '應付服務費註
                            If Not IsDBNull(Rs7.Fields("OUTBRMK").Value) Then MOURB = Rs7.Fields("OUTBRMK").Value Else MOURB = ""
                            If Not IsDBNull(Rs7.Fields("OTOUTA").Value) Then MOUAA = Rs7.Fields("OTOUTA").Value : COUAA = Format$ _
                              (Rs7.Fields("OTOUTA").Value, "###,###,##0.0") Else MOUAA = 0 : COUAA = ""      '應付服務費
                            If Not IsDBNull(Rs7.Fields("OTOUTB").Value) Then MOUAB = Rs7.Fields("OTOUTB").Value : COUAB = Format$ _
                              (Rs7.Fields("OTOUTB").Value, "###,###,##0.0") Else MOUAB = 0 : COUAB = ""      '應付服務費
                            If Not IsDBNull(Rs7.Fields("PPAIDAMT").Value) Then NPPAYA = Rs7.Fields("PPAIDAMT").Value : CPPAYA = Format$ _
                               (Rs7.Fields("PPAIDAMT").Value, "###,###,##0.0") Else NPPAYA = 0 : CPPAYA = ""     '已付貨款(本幣)
                            If Not IsDBNull(Rs7.Fields("NOPAYAMT").Value) Then NTNOPAY = Rs7.Fields("NOPAYAMT").Value : CTNOPAY = _
                               Format$(Rs7.Fields("NOPAYAMT").Value, "###,###,##0.0") Else NTNOPAY = 0 : CTNOPAY = ""           '未付金額
                            ' Amount due is the shipped amount less its discount, rounded to one
                            ' decimal, plus tax, minus both service fees already paid, plus both
                            ' payable fees, minus what was already paid. Example: 10000 at 5%
                            ' gives 9500.0; with tax 475, a paid fee of 100, a payable fee of 50
                            ' and 2000 paid, it is 7925.0, and a negative result is shown as zero.
                            NBEPAY = CDbl(Format(CDbl(Format$(NTSHA * (1 - MDCNT / 100), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0"))
                            If NBEPAY < 0.0# Then NBEPAY = 0.0#
                            CBEPAY = Format$(NBEPAY, "###,###,##0.0")   '實付金額
                            ' Moving past the last record ends the Rs7 loop once the matching row
                            ' is used.
                            Rs7.MoveLast() : Rs7.MoveNext()
                        Else
                            ' Reaching another PINUMBER means no row has this PKNO, so every
                            ' account amount is blanked and the loop is ended.
                            If Rs7.Fields("PINUMBER").Value <> PKPI Then
                                MDCNT = 0
                                MSNM = MFA        '公司
                                NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = "" : NUNETA = 0 : NTINVA = 0       '發票本幣金額
                                MINRA = "" : MINRB = "" : MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = ""
                                MOURA = "" : MOURB = "" : MOUAA = 0 : MOUAB = 0 : COUAA = "" : COUAB = ""
                                NTNOPAY = 0 : CTNOPAY = "" : NBEPAY = 0 : CBEPAY = "" : Rs7.MoveLast() : Rs7.MoveNext()
                            Else
                                Rs7.MoveNext()
                            End If
                        End If
                    Loop
                Else '沒資料的情況就空白顯示
                    ' Nothing was found at the seek position, so the factory code stands in as the
                    ' company and all amounts are zero or blank.
                    MDCNT = 0
                    MSNM = MFA        '公司
                    NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = "" : NUNETA = 0 : NTINVA = 0       '發票本幣金額
                    MINRA = "" : MINRB = "" : MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = ""
                    MOURA = "" : MOURB = "" : MOUAA = 0 : MOUAB = 0 : COUAA = "" : COUAB = ""
                    NTNOPAY = 0 : CTNOPAY = "" : NBEPAY = 0 : CBEPAY = ""
                End If
                ' Rs7 and Conn7 are closed after each Rs5 entry; OpenFaAcnt is called again for
                ' the next one.
                Rs7.Close() : Conn7.Close()
                CDCNT = Format$(MDCNT, "#0.00")                                                             '折務百分比字行
                MFT = "N"                      '功能與RCT一樣應該可以用併在一起
                ' Rs4 is reread on its FCTYPINO index and positioned at the first row for this
                ' factory.
                Rs4.Requery(-1) : Rs4.Index = "FCTYPINO" : Rs4.Seek(MFA, 1)
                If Not Rs4.EOF Then
                    Do While Not Rs4.EOF
                        ' For each row of this factory and PINUMBER, the next row is peeked at and
                        ' the cursor stepped back. RCT 0 means more rows of the same invoice
                        ' follow; RCT 1 means the invoice closes here, with MFT "Y" when the same
                        ' factory continues under another PINUMBER.
                        If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                            Rs4.MoveNext()
                            If Not Rs4.EOF Then
                                LASTREC = "N"
                                If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then RCT = 0 : MFT = "N" Else If Rs4.Fields("FCTY").Value = MFA Then RCT = 1 : MFT = "Y" Else RCT = 1 : MFT = "N"
                                '若下一筆與本筆相同, RCT視同為一筆顯示 , 可是若資料不像缺時會有問題 ??????? , 有時做着做着便失常了可是試驗時好象沒事, 奇怪
                                Rs4.MovePrevious()
                            Else
                                ' At the end of Rs4 the current row always closes its invoice, and
                                ' LASTREC later ends the whole report.
                                LASTREC = "Y"
                                RCT = 1
                                Rs4.MovePrevious()
                            End If          '有下一筆資料時試下一筆是否同時是一發票 , RCT=1代表要印發票中 , 不要Cut掉須模到連貫第二張
                            ' The line amount is cost times quantity, rounded to one decimal, and
                            ' is added to SAMT. Discount and net are recomputed on every row so
                            ' they are current when the subtotal prints; for example, SAMT 9500 at
                            ' MDCNT 5 gives a discount of 475.0 and a net of 9025.
                            NISAM = Format$(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                            ISAMT = Format$(NISAM, "###,###,##0.0") : SAMT = SAMT + NISAM
                            '應修計算售價和加總發票本幣金額, 再換算成本幣的Currency
                            CSAMT = Format$(SAMT, "###,###,##0.0")
                            NSDNTAM = Format$(SAMT * MDCNT / 100, "###,###,##0.0") : CSDNTAM = Format$(NSDNTAM, "###,###,##0.0")
                            NSNETAM = SAMT - NSDNTAM : CSNETAM = Format$(NSNETAM, "###,###,##0.0")
                            If Rect = 1 Then ClmTle() : Rect = Rect + 1
                            If RCT = 1 Then                                                               '加總及發票字行
                                ' A closing invoice needs room for five lines. With less, the page
                                ' is closed with a thick rule, a new page is started with titles,
                                ' and the row (MTIT "1" when DORS is "2", else "1-0"), a rule and
                                ' the MTIT "2" line are printed there.
                                If PAGEREST >= LINH * 5 Then
                                    If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                    FldKind()
                                    Rect = Rect + 1
                                    MoreRec = MoreRec + 1 : Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    MTIT = "2" : FldKind()
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400
                                    CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                                    If Trim(DORS) = "2" Then MTIT = "1" Else MTIT = "1-0"
                                    FldKind() : MoreRec = MoreRec + 1 : Rect = Rect + 1
                                    Printer.DrawWidth = 3
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY) : MTIT = "2" : FldKind()
                                End If
                                ' The closing invoice's subtotal and Rs7 amounts are added to the
                                ' factory totals, then the per-invoice values are zeroed.
                                TAMT = TAMT + SAMT : TTINVA = TTINVA + NTINVA : TTNETA = TTNETA + NUNETA : MTTAXA = MTTAXA + NTAXA : TBEPAY = TBEPAY + NBEPAY
                                CTAMT = Format$(TAMT, "###,###,##0.0")
                                TINAMT = TINAMT + MINAA + MINAB : TOUAMT = TOUAMT + MOUAA + MOUAB
                                MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0 : SAMT = 0    '加總後便清成0
                            Else
                                ' A row that does not close its invoice is printed as a detail
                                ' line only when DORS is "2"; otherwise it only adds to SAMT.
                                If PAGEREST >= LINH Then
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                    End If '不加總不是即時的發票 , 便馬上印出來, 若是行頭檔亦印
                                Else
                                    Printer.DrawWidth = 4
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400
                                    CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                                    If Trim(DORS) = "2" Then
                                        MTIT = "1" : FldKind() : MoreRec = MoreRec + 1
                                    End If
                                    Rect = Rect + 1
                                End If
                            End If
                            ' After the last Rs4 row the cursor is moved past the end to leave the
                            ' loop.
                            If LASTREC <> "Y" Then
                                Rs4.MoveNext()
                            Else
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If
                        Else
                            ' Rows of this factory under another PINUMBER are skipped. A row of
                            ' another factory ends the scan and drops any partly summed amounts.
                            If Rs4.Fields("FCTY").Value = MFA Then
                                Rs4.MoveNext()
                            Else
                                SAMT = 0 : MINAA = 0 : MINAB = 0 : MOUAA = 0 : MOUAB = 0
                                MFT = " " : Rs4.MoveLast() : Rs4.MoveNext()
                            End If            '當執行另一發票時, 有後筆資料是跟下筆不同時的加總處理
                        End If
                    Loop
                End If
                ' Unless Rs4 ran out, the next Rs5 entry is read. When it is past the end or has a
                ' new CODE, the factory total line (MTIT "3") is printed, which needs two lines of
                ' room, and the totals are cleared.
                If LASTREC <> "Y" Then
                    Rs5.MoveNext()
                    ' OrElse keeps CODE from being read once Rs5 is past its last record.
                    If Rs5.EOF OrElse Rs5.Fields("CODE").Value <> OFA Then                               '當執行另一發票時, 有後筆資料是跟下筆不同時的加總處理
                        CTINVA = Format$(TTINVA, "###,###,##0.0") : CTNETA = Format$(TTNETA, "###,###,##0.0")
                        CTXAMT = Format$(MTTAXA, "###,###,##0.0") : CTBEPAY = Format$(TBEPAY, "###,###,##0.0")
                        CINAMT = Format$(TINAMT, "###,###,##0.0") : COUAMT = Format$(TOUAMT, "###,###,##0.0")
                        If PAGEREST >= LINH * 2 Then
                            MTIT = "3" : FldKind() : Printer.DrawWidth = 4 : PAGEREST = PAGEREST - LINH
                            CY = CY + LINH : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                        Else
                            Printer.DrawWidth = 4
                            Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage() : PAGEREST = PAGEHIGH : CY = 400
                            CX = 400 : Pag = Pag + 1 : Rect = 1 : ClmTle() : Rect = Rect + 1
                            MTIT = "3" : FldKind()
                            Printer.DrawWidth = 4
                            PAGEREST = PAGEREST - LINH : CY = CY + LINH : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                        End If
                        '加總總額後清成0
                        TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                        If Not Rs5.EOF Then OFA = Rs5.Fields("CODE").Value
                    Else
                    End If
                    MFT = " "
                Else
                    ' Rs4 reached its end, so the factory totals print now and the Rs5 loop is
                    ' ended even if entries remain.
                    CTINVA = Format$(TTINVA, "###,###,##0.0") : CTNETA = Format$(TTNETA, "###,###,##0.0")
                    CTXAMT = Format$(MTTAXA, "###,###,##0.0") : CTBEPAY = Format$(TBEPAY, "###,###,##0.0")
                    CINAMT = Format$(TINAMT, "###,###,##0.0") : COUAMT = Format$(TOUAMT, "###,###,##0.0")
                    If PAGEREST >= LINH * 2 Then
                        MTIT = "3" : FldKind()
                    Else
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt9, CY) : Printer.NewPage()
                        PAGEREST = PAGEHIGH : CY = 400 : CX = 400 : Pag = Pag + 1 : Rect = 1
                        ClmTle() : Rect = Rect + 1 : MTIT = "3" : FldKind()
                    End If
                    TAMT = 0 : TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0 : TINAMT = 0 : TOUAMT = 0
                    OFA = Rs5.Fields("CODE").Value '配合有一個Field值自定是一行時印一個總和
                    Rs5.MoveLast() : Rs5.MoveNext()                                                        '當執行另一發票時, 有後筆資料是跟下筆不同時的加總處理
                End If
            Loop
            ' The batch totals come from AllNetAmt, AllTaxAmt and AllTtlAmt, which this method
            ' never changes.
            Printer.FontName = "標楷體" : Printer.FontSize = 12 : Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
            Printer.Print("本批總貨款: " & Format$(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format$(AllTaxAmt, "##,###,##0.00") & _
                          "本批總應付: " & Format$(AllTtlAmt, "###,###,##0.00"))
            CY = CY + LINH + 50
            Printer.DrawWidth = 4
            ' FootFont only measures the footer text so it can end 150 units left of FldPnt9;
            ' Using disposes the font after measuring.
            Using FootFont As New Drawing.Font("標楷體", 11)
                Printer.FontName = "標楷體" : Printer.FontSize = 11 : Printer.CurrentX = FldPnt9 - 150 - _
                                                 g.MeasureString("共 " & Pag & " 頁  結 束", FootFont).Width * 15 : Printer.CurrentY = CY
            End Using
            Printer.Print("共 " & Pag & " 頁  結 束")
            Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
            Printer.EndDoc()
            ' Every recordset and connection is closed before the form closes and EXPALL is shown.
            Rs5.Close() : Conn5.Close() : Rs4.Close() : Conn4.Close() : Rs1.Close() : Conn1.Close()
            MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
#End Region

End Class
