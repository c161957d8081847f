' Prints a payables report on the Printer object. First it sizes the columns from the detail
' recordset Rs4. Then it walks the header recordset Rs5 and, for each header, prints the matching
' Rs4 rows, a subtotal and a per-header summary. Rs4 is read twice: once in full to find the
' widest text per column at a font size that fits, then once per header through an index seek.
' Column positions, page position (CY, PAGEREST, Pag, Rect), the formatted amount strings and MTIT
' are class-level state that ClmTle and FldKind read, so each must be set before those calls. The
' run ends with a footer, closes the recordsets and returns to EXPALL.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports PELNEREX.ExpModule1
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs4 and Rs5 must be open before the call. Both are navigated and read (MoveFirst, MoveLast,
    ''' field reads) without first checking for an empty set.
    ''' </summary>
    Public Sub AmtPrtAcnt1()


        Call ControlHide()
        ' Font fitting starts at 11 points and drops one point per pass until the columns leave
        ' enough slack. Starting DifLen at 0 forces at least one pass.
        FONTSZ = 11
        DifLen = 0
        While DifLen < 15
            ' Text is measured with this font on g. Every width is multiplied by 15 so it shares
            ' units with the 10773 line width and the FldPnt positions.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)

            ' Each FldLen holds the widest text of one column for the current font size, so all
            ' are zeroed at the start of every pass.
            FldLen1 = 0 '工廠
            FldLen2 = 0 '採購單號
            FldLen3 = 0 '出貨單號
            FldLen4 = 0 '掃描條碼
            FldLen5 = 0 '件數
            FldLen6 = 0 '單位
            FldLen7 = 0 '單價符號
            FldLen8 = 0 '單價
            FldLen9 = 0 '標價符號
            FldLen10 = 0 '標價
            FldLen11 = 0 '貨款符號
            FldLen12 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0


            ' SAMT restarts at zero so the running total measured for column 12 starts fresh on
            ' each pass.
            TAMT = 0
            SAMT = 0
            PIRECNO = 1
            ' Every pass rereads all of Rs4 from the first row, because a smaller font changes
            ' every width.
            Rs4.MoveFirst()

            Do While Rs4.EOF = False
                ' Text6 boxes act as scratch holders: each width is written as text and read back
                ' with CDbl for the maximum test. The factory code is measured with a fixed suffix
                ' appended, which widens column 1 beyond the bare code.
                Text6(1).Text = CStr(g.MeasureString(CStr(Rs4.Fields("FCTY").Value & "工廠代"), XFont).Width() * 15.0!)
                If CDbl(Text6(1).Text) > FldLen1 Then
                    FldLen1 = CDbl(Text6(1).Text)
                End If

                Text6(2).Text = CStr(g.MeasureString(CStr(Rs4.Fields("PINO").Value), XFont).Width() * 15.0!)
                If CDbl(Text6(2).Text) > FldLen2 Then
                    FldLen2 = CDbl(Text6(2).Text)
                End If

                Text6(3).Text = CStr(g.MeasureString(CStr(Rs4.Fields("SRCN").Value), XFont).Width() * 15.0!)
                If CDbl(Text6(3).Text) > FldLen3 Then
                    FldLen3 = CDbl(Text6(3).Text)
                End If


                ' Column 4 shows one of four reference fields chosen by Text5(6). Any value other
                ' than "2", "3" or "4" falls back to NBR.
                If Trim(Text5(6).Text) = "2" Then '訊息來源:訂單單號OURNBR 
                    Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("OURNBR").Value), XFont).Width() * 15.0!)
                Else
                    If Trim(Text5(6).Text) = "3" Then '訊息來源:發票號碼PINBR
                        Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("PINBR").Value), XFont).Width() * 15.0!)
                    Else
                        If Trim(Text5(6).Text) = "4" Then '訊息來源:FCTYNBR
                            Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("FCTYNBR").Value), XFont).Width() * 15.0!)
                        Else
                            Text6(4).Text = CStr(g.MeasureString(CStr(Rs4.Fields("NBR").Value), XFont).Width() * 15.0!)
                        End If
                    End If
                End If

                If CDbl(Text6(4).Text) > FldLen4 Then
                    FldLen4 = CDbl(Text6(4).Text)
                End If

                Text6(5).Text = CStr(g.MeasureString(CStr(Rs4.Fields("PSHQTY").Value), XFont).Width() * 15.0!)

                If CDbl(Text6(5).Text) > FldLen5 Then
                    FldLen5 = CDbl(Text6(5).Text)
                End If


                Text6(6).Text = CStr(g.MeasureString(CStr(Rs4.Fields("UNIT").Value), XFont).Width() * 15.0!)

                If CDbl(Text6(6).Text) > FldLen6 Then
                    FldLen6 = CDbl(Text6(6).Text)
                End If


                ' The three currency-symbol columns (7, 9 and 11) all measure the same constant
                ' text, so their widths are equal and change only with the font.
                Text6(7).Text = CStr(g.MeasureString(CStr("NT$"), XFont).Width() * 15.0!)

                If CDbl(Text6(7).Text) > FldLen7 Then
                    FldLen7 = CDbl(Text6(7).Text)
                End If

                ' Cost is rounded to three decimals, and that rounded value, kept in
                ' ExpTableStru.MQUP, is what column 10 multiplies by quantity. For example, CST
                ' 1.23456 becomes 1.235.
                Text6(8).Text = CStr(g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width() * 15.0!)
                ExpTableStru.MQUP = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000"))

                If CDbl(Text6(8).Text) > FldLen8 Then
                    FldLen8 = CDbl(Text6(8).Text)
                End If


                Text6(9).Text = CStr(g.MeasureString(CStr("NT$"), XFont).Width() * 15.0!)

                If CDbl(Text6(9).Text) > FldLen9 Then
                    FldLen9 = CDbl(Text6(9).Text)
                End If


                ' This line amount is used for width only: quantity times the rounded cost, with
                ' two decimals and no grouping separators.
                Text6(10).Text = CStr(g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * ExpTableStru.MQUP, "######0.00"), XFont).Width() * 15.0!)

                If CDbl(Text6(10).Text) > FldLen10 Then
                    FldLen10 = CDbl(Text6(10).Text)
                End If


                Text6(11).Text = CStr(g.MeasureString(CStr("NT$"), XFont).Width() * 15.0!)

                If CDbl(Text6(11).Text) > FldLen11 Then
                    FldLen11 = CDbl(Text6(11).Text)
                End If

                ' SAMT accumulates over all of Rs4 regardless of group. Column 12 is therefore
                ' sized for the running grand total with thousands separators, which is usually
                ' the widest on the last row.
                SAMT = SAMT + (ExpTableStru.MQUP * Rs4.Fields("PSHQTY").Value)

                Text6(12).Text = CStr(g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width() * 15.0!)

                If CDbl(Text6(12).Text) > FldLen12 Then
                    FldLen12 = CDbl(Text6(12).Text)
                End If

                Rs4.MoveNext()
            Loop

            ' Total text width of the twelve measured columns at this font size.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12

            ' Slack left on a 10773-wide line after a further 20 units of reserve. For example,
            ' TtlWidth 9000 gives DifLen 1753.
            DifLen = 10773 - TtlWidth - 20

            If DifLen >= 16 Then  '各欄位距離大於16才跳出
                ' The slack is shared by eight printed cells, each padded on both sides. DifLen
                ' 1753 gives Int(1753/8/2) = Int(109.56) = 109. A DifLen of 16 or more also ends
                ' the While.
                EaMLen = Int(DifLen / 8 / 2)
            Else
                ' With too little slack, the font shrinks one point and everything is remeasured.
                ' A DifLen of exactly 15 takes this branch yet ends the While, so EaMLen keeps
                ' whatever value it held and FONTSZ ends one below the size that was measured.
                FONTSZ = FONTSZ - 1
            End If
        End While

        ' Layout runs from the left margin at 400. Each boundary FldPnt is followed by the text
        ' start FldChr at FldPnt plus a small gap plus EaMLen. The next boundary sits at FldChr
        ' plus the column width plus EaMLen, so every cell has EaMLen padding on both sides.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen

        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen

        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen

        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen

        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' From column 5 on, each cell holds two texts: quantity with unit, or a currency symbol
        ' with an amount. The second text starts 2 units after the first one's measured width. The
        ' "+ 2 - 2" leaves exactly EaMLen between the boundary and the first text.
        FldChr5 = FldPnt5 + 2 + EaMLen - 2
        FldChr6 = FldChr5 + FldLen5 + 2

        FldPnt6 = FldChr6 + FldLen6 + EaMLen '單位
        FldChr7 = FldPnt6 + 2 + EaMLen - 2
        ' For example, the cost cell puts the symbol at FldPnt6 + EaMLen and the price at FldChr7
        ' + FldLen7 + 2, then closes at FldChr8 + FldLen8 + EaMLen.
        FldChr8 = FldChr7 + FldLen7 + 2

        FldPnt7 = FldChr8 + FldLen8 + EaMLen '進價
        FldChr9 = FldPnt7 + 2 + EaMLen - 2
        FldChr10 = FldChr9 + FldLen9 + 2

        FldPnt8 = FldChr10 + FldLen10 + EaMLen '貨款
        FldChr11 = FldPnt8 + 2 + EaMLen - 2
        FldChr12 = FldChr11 + FldLen11 + 2

        ' FldPnt9 is the right edge. Every horizontal rule below runs from FldPnt1 to FldPnt9.
        FldPnt9 = FldChr12 + FldLen12 + EaMLen  '我們的單號

        ' PAGEHIGH is the usable page height. PAGEREST counts down the space left and is reset to
        ' PAGEHIGH on every new page, with CX and CY returned to 400.
        PAGEHIGH = 14500

        PAGEREST = PAGEHIGH
        CX = 400
        CY = 400

        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        ' Rect = 1 means the current page still needs its column title from ClmTle. It is raised
        ' once the title is printed and set back to 1 on every page break.
        Rect = 1
        Pag = 1
        ' From here on SAMT is the per-group running amount, after serving the width pass above.
        SAMT = 0 '加總貨款
        TAMT = 0 '一筆貨款


        '本批總貨單值
        TTINVA = 0 '本批總單值
        TTNETA = 0 '本批總貨款
        MTTAXA = 0
        TBEPAY = 0 '本批總應付
        TINAMT = 0
        TOUAMT = 0

        ' MFT and EXT start as a space. MFT becomes "N" while a header's detail is processed, and
        ' the non-final header path clears it afterwards.
        MFT = Chr(32)
        EXT = Chr(32)
        ' Rs5 is requeried and ordered by the CODEPINO index. Reading the last row first captures
        ' the CODE and PINUMBER pair that marks the final header; the cursor then returns to the
        ' start.
        Rs5.Requery()
        Rs5.Index = "CODEPINO"
        Rs5.MoveLast()
        LASTMFA = CStr(Rs5.Fields("CODE").Value)
        LASTPINO = CStr(Rs5.Fields("PINUMBER").Value)
        Rs5.MoveFirst()
        OFA = CStr(Rs5.Fields("CODE").Value)

        ' OFA and OPKPI remember the previous header's keys. The code "ZZZZZZZZ" is held as empty
        ' here.
        If OFA = "ZZZZZZZZ" Then
            OFA = ""
        End If
        OPKPI = CStr(Rs5.Fields("PINUMBER").Value)

        While Rs5.EOF = False
            ' The header whose keys equal the last row's prints like any other but then leaves the
            ' loop by moving past the end of Rs5. Any earlier row with the same CODE and PINUMBER
            ' would also stop the loop there. Every other header goes to the Else branch, which
            ' also draws a closing rule under its summary.
            If Rs5.Fields("PINUMBER").Value = LASTPINO And _
            Rs5.Fields("CODE").Value = LASTMFA Then
                ' A "ZZZZZZZZ" code is searched in Rs4 as an empty factory value, while ACFA keeps
                ' the marker so the printed name becomes "無工廠".
                ExpTableStru.MFA = CStr(Rs5.Fields("CODE").Value)
                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If
                PKPI = CStr(Rs5.Fields("PINUMBER").Value)
                PKBT = CStr(Rs5.Fields("PKNO").Value)

                RCT = 0
                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    ' A short name that is present and not blank is joined directly to the code;
                    ' otherwise the code alone is shown.
                    If Not IsDBNull(Rs5.Fields("SNME").Value) AndAlso Trim(CStr(Rs5.Fields("SNME").Value)) <> "" Then
                        MSNM = CStr(Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value)
                    Else
                        MSNM = CStr(Rs5.Fields("CODE").Value)
                    End If
                End If
                ' Every nullable header field follows one pattern: DBNull becomes 0 for the number
                ' and "" for its display string, so the payable formula and the totals never
                ' receive DBNull.
                If Not IsDBNull(Rs5.Fields("DSCNT").Value) Then
                    MDCNT = CDbl(Rs5.Fields("DSCNT").Value)
                Else
                    MDCNT = 0
                End If
                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    NTSHA = CDbl(Rs5.Fields("PSHAMT").Value)
                Else
                    NTSHA = 0
                End If

                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    NTAXA = CDbl(Rs5.Fields("UNTAXAMT").Value)
                    CTAXA = Format((Rs5.Fields("UNTAXAMT").Value), "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If

                ' Display precision depends on the size of the value. Above 9999 there are no
                ' decimals, from 1000 to 9999 one, and otherwise two. For example, 12345.6 prints
                ' "12346", 1234.56 prints "1234.6" and 12.346 prints "12.35". Negative values take
                ' the two-decimal branch.
                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format((Rs5.Fields("UNPCNT").Value), "#####0")
                    Else
                        If Rs5.Fields("UNPCNT").Value < 10000 And _
                             Rs5.Fields("UNPCNT").Value > 999 Then
                            CTXPT = Format((Rs5.Fields("UNPCNT").Value), "###0.0")
                        Else
                            CTXPT = Format((Rs5.Fields("UNPCNT").Value), "##0.00")
                        End If
                    End If
                Else
                    CTXPT = ""
                End If

                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    NUNETA = CDbl(Rs5.Fields("UNNETAMT").Value)
                Else
                    NUNETA = 0
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    NTINVA = CDbl(Rs5.Fields("UNINVAMT").Value)
                Else
                    NTINVA = 0
                End If
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then
                    NAVRS = CDbl(Rs5.Fields("ADVREST").Value)
                    CAVRS = Format((Rs5.Fields("ADVREST").Value), "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If

                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    MINRA = CStr(Rs5.Fields("INARMK").Value)
                Else
                    MINRA = ""
                End If

                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    MINRB = CStr(Rs5.Fields("INBRMK").Value)
                Else
                    MINRB = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    MINAA = CDbl(Rs5.Fields("OTINA").Value)
                    CINAA = Format((Rs5.Fields("OTINA").Value), "###,###,##0.0")
                Else
                    MINAA = 0
                    CINAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    MINAB = CDbl(Rs5.Fields("OTINB").Value)
                    CINAB = Format((Rs5.Fields("OTINB").Value), "###,###,##0.0")
                Else
                    MINAB = 0
                    CINAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    MOURA = CStr(Rs5.Fields("OUTARMK").Value)
                Else
                    MOURA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    MOURB = CStr(Rs5.Fields("OUTBRMK").Value)
                Else
                    MOURB = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    MOUAA = CDbl(Rs5.Fields("OTOUTA").Value)
                    COUAA = Format((Rs5.Fields("OTOUTA").Value), "###,###,##0.0")
                Else
                    MOUAA = 0
                    COUAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    MOUAB = CDbl(Rs5.Fields("OTOUTB").Value)
                    COUAB = Format((Rs5.Fields("OTOUTB").Value), "###,###,##0.0")
                Else
                    MOUAB = 0
                    COUAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then
                    NPPAYA = CDbl(Rs5.Fields("PPAIDAMT").Value)
                    CPPAYA = Format((Rs5.Fields("PPAIDAMT").Value), "###,###,##0.0")
                Else
                    NPPAYA = 0
                    CPPAYA = ""
                End If

                If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then
                    NTNOPAY = CDbl(Rs5.Fields("NOPAYAMT").Value)
                    CTNOPAY = Format((Rs5.Fields("NOPAYAMT").Value), "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If


                ' Start with the goods amount after discount, rounded to one decimal. Add tax,
                ' subtract both other-in amounts, add both other-out amounts, subtract the prepaid
                ' amount, then round again to one decimal. For example, PSHAMT 10000 with DSCNT 5
                ' gives 9500.0; adding tax 475, OTINA 100, OTOUTA 50 and prepaid 2000 yields
                ' 7925.0.
                NBEPAY = CDbl(Format(CDbl(Format(NTSHA * (1 - MDCNT / 100), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")) '混合付款金額，須扣掉MSGF已付款的部分

                ' A negative payable is printed and totalled as 0, so an overpaid header never
                ' lowers the batch payable.
                If NBEPAY < 0 Then
                    NBEPAY = 0
                End If

                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                CDCNT = Format(MDCNT, "#0.00")

                MFT = "N"

                ' Rs4 is requeried and switched to the FCTYPINO index so Seek lands on the first
                ' detail row with this factory and PI number. Rows with the same keys follow in
                ' index order, and the first different row ends the group.
                Rs4.Requery()
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI})

                ' If Seek finds no row, Rs4 is at EOF. This header then gets no detail, no
                ' subtotal and no accumulation, and its summary below prints zero totals.
                If Not Rs4.EOF Then
                    Do While Not Rs4.EOF
                        If Rs4.Fields("PINO").Value = PKPI And _
                        Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then   '比對每筆輸入 進貨單位 及進貨單 號
                            ' RCT is 0 while group rows are printed and 1 when a row with other
                            ' keys closes the group.
                            RCT = 0
                            MFT = "N"
                            ' The column title prints once per page, on the first detail row that
                            ' finds Rect at 1.
                            If Rect = 1 Then
                                Call ClmTle()
                                Rect = Rect + 1
                            End If
                            ' A detail row needs two lines of space. Otherwise the page is closed
                            ' with a heavier rule at CY, a new page starts, the counters reset and
                            ' the title is reprinted before the row.
                            If PAGEREST >= LINH * 2 Then
                                ' Detail rows are drawn only when DORS is "2". With any other
                                ' value the rows are still summed, but only subtotals and
                                ' summaries appear. MoreRec counts the rows drawn.
                                If Trim(DORS) = "2" Then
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
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If

                                ' After a break Rect ends at 3 rather than 2; only Rect = 1 is
                                ' ever tested.
                                Rect = Rect + 1
                            End If

                            ' Each line amount is cost times quantity rounded to one decimal
                            ' before it is added, so the subtotal equals the sum of the printed
                            ' line amounts. For example, CST 12.5 times quantity 3 gives 37.5;
                            ' after a second line of 62.5, SAMT is 100.0.
                            NISAM = CDbl(Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0"))
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            CSAMT = Format(SAMT, "###,###,##0.0")

                            ' Discount and net are recomputed on the running subtotal after every
                            ' row, so they are right for whichever row turns out to be last. With
                            ' SAMT 100.0 and DSCNT 5, the discount is 5.0 and the net 95.0. The
                            ' grouped string is parsed back by CDbl.
                            NSDNTAM = CDbl(Format(SAMT * MDCNT / 100, "###,###,##0.0"))
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")

                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")

                            ' Advancing first lets the test below decide whether this was the last
                            ' row of Rs4.
                            Rs4.MoveNext()


                            ' At the end of Rs4 the subtotal prints here. Otherwise the loop goes
                            ' on: the next row either prints as detail or, if its keys differ,
                            ' takes the Else branch, which prints the subtotal.
                            If Not Rs4.EOF Then
                            Else '到最後一筆資料輸出時(Eof=True)，就印合計
                                ' The subtotal block needs four lines of space; otherwise it moves
                                ' to a new page under a fresh title.
                                If PAGEREST >= (LINH * 4) Then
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

                                ' The group subtotal and this header's amounts are added to the
                                ' header totals. TINAMT and TOUAMT each take both of their
                                ' amounts, which are then zeroed.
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


                                ' SAMT restarts at 0 so the next header begins a fresh subtotal.
                                SAMT = 0

                                ' MoveLast followed by MoveNext forces EOF, which is the only way
                                ' out of this Do While once the group is finished.
                                Rs4.MoveLast()
                                Rs4.MoveNext()
                            End If

                        Else '若比對到下一筆進貨總單記錄或同一張進貨單號 就填空白行
                            ' A row with different keys means the group has ended, so its subtotal
                            ' prints here instead of after the last row.
                            RCT = 1
                            MFT = "N"

                            ' This path asks for five lines of space, one more than the
                            ' end-of-data path.
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    ' MTIT is set to "1" or "1-0" depending on DORS and then
                                    ' overwritten with "2" before FldKind runs, so only the
                                    ' subtotal is drawn here.
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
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
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
                                MTIT = "2"
                                Call FldKind()
                            End If

                            ' The accumulation matches the end-of-data path. Rs4 is then forced to
                            ' EOF, since its remaining rows belong to other headers.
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
                ' The header totals are formatted with grouping and one decimal for the summary
                ' that FldKind draws with MTIT "3". That summary needs two lines of space.
                CTINVA = Format(TTINVA, "###,###,##0.0")
                CTNETA = Format(TTNETA, "###,###,##0.0")
                CTXAMT = Format(MTTAXA, "###,###,##0.0")
                CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                CINAMT = Format(TINAMT, "###,###,##0.0")
                COUAMT = Format(TOUAMT, "###,###,##0.0")
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3"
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

                    MTIT = "3"
                    Call FldKind()

                End If

                ' Header totals are reset after each summary, so every summary covers one header
                ' only.
                TAMT = 0 '一筆貨款
                '本批總貨單值
                TTINVA = 0 '本批總單值
                TTNETA = 0 '本批總貨款
                MTTAXA = 0
                TBEPAY = 0 '本批總應付
                TINAMT = 0
                TOUAMT = 0
                ' Rs5 is moved past its last row to leave the While, because this header was the
                ' final one.
                OFA = CStr(Rs5.Fields("CODE").Value)
                OPKPI = CStr(Rs5.Fields("PINUMBER").Value)
                Rs5.MoveLast()
                Rs5.MoveNext()
            Else  '.............( ///// NEW OLD PKPI NO. ///// )...............
                ' This branch repeats the processing above for every header except the final one.
                ExpTableStru.MFA = CStr(Rs5.Fields("CODE").Value)
                If Trim(ExpTableStru.MFA) = "ZZZZZZZZ" Then
                    ExpTableStru.MFA = ""
                    ACFA = "ZZZZZZZZ"
                Else
                    ACFA = ExpTableStru.MFA
                End If
                PKPI = CStr(Rs5.Fields("PINUMBER").Value)
                PKBT = CStr(Rs5.Fields("PKNO").Value)

                RCT = 0
                If ACFA = "ZZZZZZZZ" Then
                    MSNM = "無工廠"
                Else
                    If Not IsDBNull(Rs5.Fields("SNME").Value) AndAlso Trim(CStr(Rs5.Fields("SNME").Value)) <> "" Then
                        MSNM = CStr(Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value)
                    Else
                        MSNM = CStr(Rs5.Fields("CODE").Value)
                    End If
                End If

                If Not IsDBNull(Rs5.Fields("DSCNT").Value) Then
                    MDCNT = CDbl(Rs5.Fields("DSCNT").Value)
                Else
                    MDCNT = 0
                End If


                If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
                    NTSHA = CDbl(Rs5.Fields("PSHAMT").Value)
                Else
                    NTSHA = 0
                End If

                If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
                    NTAXA = CDbl(Rs5.Fields("UNTAXAMT").Value)
                    CTAXA = Format((Rs5.Fields("UNTAXAMT").Value), "###,###,##0.0")
                Else
                    NTAXA = 0
                    CTAXA = ""
                End If


                If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
                    If Rs5.Fields("UNPCNT").Value > 9999 Then
                        CTXPT = Format((Rs5.Fields("UNPCNT").Value), "#####0")
                    Else
                        If Rs5.Fields("UNPCNT").Value < 10000 And _
                             Rs5.Fields("UNPCNT").Value > 999 Then
                            CTXPT = Format((Rs5.Fields("UNPCNT").Value), "###0.0")
                        Else
                            CTXPT = Format((Rs5.Fields("UNPCNT").Value), "##0.00")
                        End If
                    End If
                Else
                    CTXPT = ""
                End If

                If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
                    NUNETA = CDbl(Rs5.Fields("UNNETAMT").Value)
                Else
                    NUNETA = 0
                End If
                If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
                    NTINVA = CDbl(Rs5.Fields("UNINVAMT").Value)
                Else
                    NTINVA = 0
                End If
                If Not IsDBNull(Rs5.Fields("ADVREST").Value) Then
                    NAVRS = CDbl(Rs5.Fields("ADVREST").Value)
                    CAVRS = Format((Rs5.Fields("ADVREST").Value), "###,###,##0.0")
                Else
                    NAVRS = 0
                    CAVRS = ""
                End If

                If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
                    MINRA = CStr(Rs5.Fields("INARMK").Value)
                Else
                    MINRA = ""
                End If

                If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
                    MINRB = CStr(Rs5.Fields("INBRMK").Value)
                Else
                    MINRB = ""
                End If


                If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
                    MINAA = CDbl(Rs5.Fields("OTINA").Value)
                    CINAA = Format((Rs5.Fields("OTINA").Value), "###,###,##0.0")
                Else
                    MINAA = 0
                    CINAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
                    MINAB = CDbl(Rs5.Fields("OTINB").Value)
                    CINAB = Format((Rs5.Fields("OTINB").Value), "###,###,##0.0")
                Else
                    MINAB = 0
                    CINAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
                    MOURA = CStr(Rs5.Fields("OUTARMK").Value)
                Else
                    MOURA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
                    MOURB = CStr(Rs5.Fields("OUTBRMK").Value)
                Else
                    MOURB = ""
                End If


                If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
                    MOUAA = CDbl(Rs5.Fields("OTOUTA").Value)
                    COUAA = Format((Rs5.Fields("OTOUTA").Value), "###,###,##0.0")
                Else
                    MOUAA = 0
                    COUAA = ""
                End If

                If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
                    MOUAB = CDbl(Rs5.Fields("OTOUTB").Value)
                    COUAB = Format((Rs5.Fields("OTOUTB").Value), "###,###,##0.0")
                Else
                    MOUAB = 0
                    COUAB = ""
                End If

                If Not IsDBNull(Rs5.Fields("PPAIDAMT").Value) Then
                    NPPAYA = CDbl(Rs5.Fields("PPAIDAMT").Value)
                    CPPAYA = Format((Rs5.Fields("PPAIDAMT").Value), "###,###,##0.0")
                Else
                    NPPAYA = 0
                    CPPAYA = ""
                End If

                If Not IsDBNull(Rs5.Fields("NOPAYAMT").Value) Then
                    NTNOPAY = CDbl(Rs5.Fields("NOPAYAMT").Value)
                    CTNOPAY = Format((Rs5.Fields("NOPAYAMT").Value), "###,###,##0.0")
                Else
                    NTNOPAY = 0
                    CTNOPAY = ""
                End If

                NBEPAY = CDbl(Format(CDbl(Format(NTSHA * (1 - MDCNT / 100), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")) '混合付款金額，須扣掉MSGF已付款的部分

                If NBEPAY < 0 Then
                    NBEPAY = 0
                End If

                CBEPAY = Format(NBEPAY, "###,###,##0.0")
                CDCNT = Format(MDCNT, "#0.00")

                MFT = "N"

                Rs4.Requery()
                Rs4.Index = "FCTYPINO"
                Rs4.Seek(New Object() {ExpTableStru.MFA, PKPI})
                If Not Rs4.EOF Then
                    Do While Not Rs4.EOF
                        If Rs4.Fields("PINO").Value = PKPI And _
                        Rs4.Fields("FCTY").Value = ExpTableStru.MFA Then   '比對每筆輸入 進貨單位 及進貨單 號
                            RCT = 0
                            MFT = "N"
                            If Rect = 1 Then
                                Call ClmTle()
                                Rect = Rect + 1
                            End If
                            If PAGEREST >= LINH * 2 Then
                                If Trim(DORS) = "2" Then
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
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    Call FldKind()
                                    MoreRec = MoreRec + 1
                                End If

                                Rect = Rect + 1
                            End If
                            NISAM = CDbl(Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0"))
                            ISAMT = Format(NISAM, "###,###,##0.0")
                            SAMT = SAMT + NISAM
                            CSAMT = Format(SAMT, "###,###,##0.0")

                            NSDNTAM = CDbl(Format(SAMT * MDCNT / 100, "###,###,##0.0"))
                            CSDNTAM = Format(NSDNTAM, "###,###,##0.0")

                            NSNETAM = SAMT - NSDNTAM
                            CSNETAM = Format(NSNETAM, "###,###,##0.0")

                            Rs4.MoveNext()


                            If Not Rs4.EOF Then
                            Else '到最後一筆資料輸出時(Eof=True)，就印合計
                                If PAGEREST >= (LINH * 4) Then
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

                        Else '若比對到下一筆進貨總單記錄或同一張進貨單號 就填空白行
                            RCT = 1
                            MFT = "N"

                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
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
                                If Trim(DORS) = "2" Then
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
                ' After the summary, a heavier rule one line lower separates this header from the
                ' next. PAGEREST drops by the same line height so it stays in step with CY.
                If PAGEREST >= LINH * 2 Then
                    MTIT = "3"
                    Call FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)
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

                    MTIT = "3"
                    Call FldKind()
                    Printer.DrawWidth = 4
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False, False)

                End If

                TAMT = 0 '一筆貨款
                '本批總貨單值
                TTINVA = 0 '本批總單值
                TTNETA = 0 '本批總貨款
                MTTAXA = 0
                TBEPAY = 0 '本批總應付
                TINAMT = 0
                TOUAMT = 0
                OFA = CStr(Rs5.Fields("CODE").Value)
                OPKPI = CStr(Rs5.Fields("PINUMBER").Value)

                ' MFT is cleared before moving on to the next header.
                MFT = ""

                Rs5.MoveNext()
            End If
        End While

        ' The report-wide amounts AllNetAmt, AllTaxAmt and AllTtlAmt are not assigned in this
        ' method; the footer prints whatever values they hold.
        Printer.FontName = "標楷體"
        Printer.FontSize = 12
        Printer.CurrentX = FldPnt1
        Printer.CurrentY = CY
        Printer.Print("本批總貨款: " & Format(AllNetAmt, "###,###,##0.00") & " 應稅: " & Format(AllTaxAmt, "##,###,##0.00") & _
                    "本批總應付: " & Format(AllTtlAmt, "###,###,##0.00"))

        ' CY moves down one line plus a further 50.
        CY = CY + LINH + 50  '50可以調換行距
        ' XFont is rebuilt in the footer face and size so the measured width matches the printed
        ' text.
        XFont = New System.Drawing.Font("標楷體", 11)

        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        ' The page count is right-aligned by subtracting its measured width, scaled by 15, from
        ' FldPnt9 less a 150 margin. Pag is the total number of pages started.
        Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width() * 15.0!)
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        ' A final rule goes one line below the page count, then EndDoc sends the job to the
        ' printer.
        Printer.Line(FldPnt1, (CY + LINH), FldPnt9, (CY + LINH), , False, False)
        Printer.EndDoc()
        ' Recordsets are closed before the confirmation box; the form then closes and EXPALL is
        ' shown.
        Call CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")

        Me.Close()
        EXPALL.Show()
    End Sub
End Class
