' Prints a supplier-and-bank payment report through the Printer object, listing each factory code
' and PI found in Rs5 with its shipped lines from Rs4 and its payment figures from Rs7. A first
' pass measures every Rs4 row with GDI+ and lowers the font size until the widest row fits the
' printable width, then derives the x-positions of the column separators and text starts. The main
' pass walks Rs5 by code, opens Rs7 through OpenFaAcnt for that row's payment record, then walks
' Rs4 for the same factory and PI, calling FldKind for detail, subtotal and total rows. The
' layout, running totals and page position live in form-wide fields shared with ClmTle and
' FldKind, and MTIT is set before each FldKind call. When the walk ends, the page count is
' printed, the document is sent, all recordsets are closed and control returns to EXPALL.
Imports ADODB

Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs Rs1, Rs4 and Rs5 open with rows, and g ready for measuring. Rs4.MoveFirst and the read
    ''' of Rs5's first CODE both fail on an empty recordset.
    ''' </summary>
    Public Sub AmtPrtHKS()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' For listing out amount paid by supplier and Bank for FOC  '
        '                                                           '
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        LASTREC = ""
        ControlHide()
        Me.Refresh()
        FONTSZ = 11
        DifLen = 0
        ' Fitting loop. Each pass remeasures every row at FONTSZ and stops only when at least 16
        ' units of width are left over. Otherwise the font shrinks by one point and the pass
        ' repeats.
        Do While DifLen < 16
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Widths are the running maxima for one font size, so they are zeroed before each
            ' pass.
            FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0
            FldLen8 = 0 : FldLen9 = 0 : FldLen10 = 0 : FldLen11 = 0 : FldLen12 = 0
            FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
            ' SAMT is summed over all rows in this pass only to size the total column. The print
            ' pass resets it.
            TAMT = 0 : SAMT = 0
            PIRECNO = 1
            Rs4.MoveFirst()
            Do Until Rs4.EOF
                ' The Text6 boxes hold each measured width as text. Multiplying by 15 scales the
                ' GDI+ width into the printer units used for every later position. The first
                ' column is measured together with its fixed label text.
                Text6(1).Text = CStr(g.MeasureString("[報號.]" & Rs4.Fields("FCTY").Value & "工廠代", XFont).Width * 15)
                If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                Text6(2).Text = CStr(g.MeasureString(Rs4.Fields("PINO").Value, XFont).Width * 15)
                If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                Text6(3).Text = CStr(g.MeasureString(Rs4.Fields("SRCN").Value, XFont).Width * 15)
                If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                ' Text5(6) picks which number field fills column 4: "2" uses OURNBR, "3" uses
                ' PINBR, "4" uses FCTYNBR, and any other value uses NBR. The print pass must read
                ' the same field for the width to match.
                If Trim(Text5(6).Text) = "2" Then
                    Text6(4).Text = CStr(g.MeasureString(Rs4.Fields("OURNBR").Value, XFont).Width * 15)
                ElseIf Trim(Text5(6).Text) = "3" Then
                    Text6(4).Text = CStr(g.MeasureString(Rs4.Fields("PINBR").Value, XFont).Width * 15)
                ElseIf Trim(Text5(6).Text) = "4" Then
                    Text6(4).Text = CStr(g.MeasureString(Rs4.Fields("FCTYNBR").Value, XFont).Width * 15)
                Else
                    Text6(4).Text = CStr(g.MeasureString(Rs4.Fields("NBR").Value, XFont).Width * 15)
                End If
                If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                Text6(5).Text = CStr(g.MeasureString(Rs4.Fields("PSHQTY").Value, XFont).Width * 15)
                If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                Text6(6).Text = CStr(g.MeasureString(Rs4.Fields("UNIT").Value, XFont).Width * 15)
                If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                ' Columns 7, 9 and 11 hold only the fixed currency prefix, so their width is the
                ' same on every row.
                Text6(7).Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                Text6(8).Text = CStr(g.MeasureString(Format(Rs4.Fields("CST").Value, "#####0.000"), XFont).Width * 15)
                ' MQUP keeps the cost rounded to three decimals. Line amounts are then priced from
                ' that rounded value, matching the text measured just above.
                MQUP = Format(Rs4.Fields("CST").Value, "#####0.000")
                If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                Text6(9).Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                Text6(10).Text = CStr(g.MeasureString(Format(Rs4.Fields("PSHQTY").Value * MQUP, "######0.00"), XFont).Width * 15)
                If CDbl(Text6(10).Text) > FldLen10 Then FldLen10 = CDbl(Text6(10).Text)
                Text6(11).Text = CStr(g.MeasureString("NT$", XFont).Width * 15)
                If CDbl(Text6(11).Text) > FldLen11 Then FldLen11 = CDbl(Text6(11).Text)
                ' The total column is sized from the largest running sum, which is the sum after
                ' the last row when no amounts are negative.
                SAMT = SAMT + (MQUP * (Rs4.Fields("PSHQTY").Value))
                Text6(12).Text = CStr(g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15)
                If CDbl(Text6(12).Text) > FldLen12 Then FldLen12 = CDbl(Text6(12).Text)
                If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                Rs4.MoveNext()
            Loop
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            ' Worked example: if the widths add up to 10000, DifLen = 10773 − 10000 − 20 = 753.
            ' EaMLen = Int(753 / 8 / 2) = 47, so each of the eight printed cells gets 47 units of
            ' padding on both sides.
            DifLen = 10773 - TtlWidth - 20
            If DifLen >= 16 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' FldPnt values are the x-positions of the nine vertical rules. FldChr values are where
        ' each column's text starts. Every cell is laid out as rule, small gap, padding, text
        ' width, padding.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' From column 5 on, columns are laid out in pairs (5/6, 7/8, 9/10, 11/12) that share one
        ' cell with only 2 units between them and no rule. That gives 8 cells, which is why EaMLen
        ' divides the spare width by 8.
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
        ' PAGEHIGH is the usable page height. PAGEREST counts down from it, and CX/CY restart at
        ' 400 whenever a new page begins.
        PAGEHIGH = 13800
        PAGEREST = PAGEHIGH
        CX = 400
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        Rect = 1
        Pag = 1
        SAMT = 0
        TAMT = 0
        TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
        TINAMT = 0 : TOUAMT = 0
        MoreRec = 1
        MFT = " " : EXT = " "
        ' Rs5 is re-read and walked in CODE order. OFA holds the code of the group being totalled,
        ' so a change of code is what triggers a totals row.
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        If OFA = "ZZZZZZZZ" Then OFA = ""
        Do Until Rs5.EOF
            MFA = Rs5.Fields("CODE").Value
            ' The code "ZZZZZZZZ" marks rows with no factory. MFA is blanked for the Rs4 lookup,
            ' while ACFA keeps the marker so the name is printed as 無工廠.
            If Trim(MFA) = "ZZZZZZZZ" Then MFA = "" : ACFA = "ZZZZZZZZ" Else ACFA = MFA
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            RCT = 0
            ' OpenFaAcnt must run for every Rs5 row, because Rs7 and Conn7 are closed again
            ' further down in this same iteration.
            OpenFaAcnt()
            Rs7.Requery()
            Rs7.Index = "PINUMBER"
            ' After Seek on PINUMBER, Rs7 sits at the first row for this PI, or at EOF when there
            ' is none. In that case every payment field is reset to blank or zero below.
            Rs7.Seek(PKPI)
            If Not Rs7.EOF Then
                MDCNT = 0 : MSNM = MFA
                NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = ""
                NUNETA = 0 : NTINVA = 0 : MINRA = "" : MINRB = ""
                MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = ""
                MOURA = "" : MOURB = "" : MOUAA = 0 : MOUAB = 0
                COUAA = "" : COUAB = ""
                NTNOPAY = 0 : CTNOPAY = ""
                NBEPAY = 0 : CBEPAY = ""
                ' Scans the rows for this PI until one also matches PKNO. Leaving the scan is done
                ' by forcing EOF rather than with Exit Do.
                Do Until Rs7.EOF
                    If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                        If ACFA = "ZZZZZZZZ" Then
                            MSNM = "無工廠"
                        ElseIf Not IsDBNull(Rs7.Fields("SNME").Value) AndAlso Trim(CStr(Rs7.Fields("SNME").Value)) <> "" Then
                            MSNM = Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value
                        Else
                            MSNM = CStr(Rs7.Fields("CODE").Value)
                        End If
                        ' Each nullable field falls back to 0 for numbers and "" for display text,
                        ' so later sums never meet DBNull.
                        If Not IsDBNull(Rs7.Fields("DSCNT").Value) Then
                            MDCNT = CDbl(Rs7.Fields("DSCNT").Value)
                        Else
                            MDCNT = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("PSHAMT").Value) Then
                            NTSHA = CDbl(Rs7.Fields("PSHAMT").Value)
                        Else
                            NTSHA = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("UNTAXAMT").Value) Then
                            NTAXA = CDbl(Rs7.Fields("UNTAXAMT").Value)
                            CTAXA = Format(Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            NTAXA = 0
                            CTAXA = ""
                        End If
                        ' Decimals shrink as the value grows: 12345 prints as "12345", 1234.56 as
                        ' "1234.6", and 123.456 as "123.46". This keeps the text about the same
                        ' width.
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
                        If Not IsDBNull(Rs7.Fields("UNNETAMT").Value) Then
                            NUNETA = CDbl(Rs7.Fields("UNNETAMT").Value)
                        Else
                            NUNETA = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("UNINVAMT").Value) Then
                            NTINVA = CDbl(Rs7.Fields("UNINVAMT").Value)
                        Else
                            NTINVA = 0
                        End If
                        If Not IsDBNull(Rs7.Fields("ADVREST").Value) Then
                            NAVRS = CDbl(Rs7.Fields("ADVREST").Value)
                            CAVRS = Format(Rs7.Fields("ADVREST").Value, "###,###,##0.0")
                        Else
                            NAVRS = 0
                            CAVRS = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("INARMK").Value) Then
                            MINRA = CStr(Rs7.Fields("INARMK").Value)
                        Else
                            MINRA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("INBRMK").Value) Then
                            MINRB = CStr(Rs7.Fields("INBRMK").Value)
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
                            MOURA = CStr(Rs7.Fields("OUTARMK").Value)
                        Else
                            MOURA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("OUTBRMK").Value) Then
                            MOURB = CStr(Rs7.Fields("OUTBRMK").Value)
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
                            NPPAYA = CDbl(Rs7.Fields("PPAIDAMT").Value)
                            CPPAYA = Format(Rs7.Fields("PPAIDAMT").Value, "###,###,##0.0")
                        Else
                            NPPAYA = 0
                            CPPAYA = ""
                        End If
                        If Not IsDBNull(Rs7.Fields("NOPAYAMT").Value) Then
                            NTNOPAY = CDbl(Rs7.Fields("NOPAYAMT").Value)
                            CTNOPAY = Format(Rs7.Fields("NOPAYAMT").Value, "###,###,##0.0")
                        Else
                            NTNOPAY = 0
                            CTNOPAY = ""
                        End If
                        ' Amount still to pay: shipped amount after discount, rounded to one
                        ' decimal, plus tax, minus both in-adjustments, plus both out-adjustments,
                        ' minus amount already paid. Example: 1000 at 5% gives 950.0. Then 950.0 +
                        ' 47.5 − 100 + 20 − 500 = 417.5. A negative result is shown as 0.
                        NBEPAY = Format(CDbl(Format((NTSHA * (1 - MDCNT / 100)), "#######0.0")) + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA, "#######0.0")
                        If NBEPAY < 0 Then NBEPAY = 0
                        CBEPAY = Format(NBEPAY, "###,###,##0.0")
                        ' MoveLast then MoveNext puts Rs7 at EOF, which ends the scan after the
                        ' first matching row.
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        ' Once PINUMBER changes, the seek range is used up with no PKNO match. The
                        ' fields are reset and the scan is forced to end.
                        If Rs7.Fields("PINUMBER").Value <> PKPI Then
                            MDCNT = 0 : MSNM = MFA
                            NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = ""
                            NUNETA = 0 : NTINVA = 0 : MINRA = "" : MINRB = ""
                            MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = ""
                            MOURA = "" : MOURB = "" : MOUAA = 0 : MOUAB = 0
                            COUAA = "" : COUAB = ""
                            NTNOPAY = 0 : CTNOPAY = ""
                            NBEPAY = 0 : CBEPAY = ""
                            Rs7.MoveLast()
                            Rs7.MoveNext()
                        Else
                            Rs7.MoveNext()
                        End If
                    End If
                Loop
            Else
                MDCNT = 0 : MSNM = MFA
                NTSHA = 0 : NTAXA = 0 : CTAXA = "" : CTXPT = ""
                NUNETA = 0 : NTINVA = 0 : MINRA = "" : MINRB = ""
                MINAA = 0 : MINAB = 0 : CINAA = "" : CINAB = ""
                MOURA = "" : MOURB = "" : MOUAA = 0 : MOUAB = 0
                COUAA = "" : COUAB = ""
                NTNOPAY = 0 : CTNOPAY = ""
                NBEPAY = 0 : CBEPAY = ""
            End If
            ' Closing Rs7 and Conn7 here is why OpenFaAcnt is called again for each Rs5 row.
            Rs7.Close()
            Conn7.Close()
            ' CDCNT keeps the discount percent as text with two decimals, for example 5 becomes
            ' "5.00".
            CDCNT = Format(MDCNT, "#0.00")
            MFT = "N"
            Rs4.Requery()
            Rs4.Index = "FCTYPINO"
            ' Rs4 is indexed by factory then PI. Seek on MFA lands on the first row of this
            ' factory, and the loop then filters for the current PI.
            Rs4.Seek(MFA)
            If Not Rs4.EOF Then
                Do Until Rs4.EOF
                    ' For each matching row, the code looks one row ahead to decide whether the PI
                    ' ends here. It then steps back so the current row's fields are the ones used.
                    If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                        Rs4.MoveNext()
                        If Not Rs4.EOF Then   ' Not Last Record
                            LASTREC = "N"     ' Break to next invoice
                            ' RCT = 1 marks the last line of this PI, so a subtotal follows. MFT
                            ' becomes "Y" only when the next row is the same factory with a
                            ' different PI.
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
                        Else                 ' It is Last Record
                            LASTREC = "Y"
                            RCT = 1
                            Rs4.MovePrevious()
                        End If
                        ' The line amount is cost times quantity rounded to one decimal. SAMT sums
                        ' these per PI.
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                        ISAMT = Format(NISAM, "###,###,##0.0")
                        SAMT = SAMT + NISAM
                        CSAMT = Format(SAMT, "###,###,##0.0")
                        ' Discount and net come from the running PI sum. Example: SAMT 2000 at
                        ' MDCNT 5 gives 100.0 discount and 1900.0 net.
                        NSDNTAM = Format(SAMT * MDCNT / 100, "###,###,##0.0")
                        CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                        NSNETAM = SAMT - NSDNTAM
                        CSNETAM = Format(NSNETAM, "###,###,##0.0")
                        ' Rect = 1 means no heading has been printed yet on the current page, so
                        ' ClmTle runs once and Rect moves past 1.
                        If Rect = 1 Then
                            Call ClmTle()
                            Rect = Rect + 1
                        End If
                        ' Last line of a PI: the detail row and the subtotal row print together.
                        ' They need room for five lines, or the page is closed with a heavy rule
                        ' and restarted with a heading.
                        If RCT = 1 Then
                            If PAGEREST >= LINH * 5 Then
                                ' When DORS is "2", MTIT "1" is used for the detail row; otherwise
                                ' MTIT "1-0" is used. In both cases a thin rule and then MTIT "2"
                                ' follow.
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Call FldKind()
                                MoreRec = MoreRec + 1
                                Rect = Rect + 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400 : Pag = Pag + 1
                                Rect = 1 : Call ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                Call FldKind() : MoreRec = MoreRec + 1
                                Rect = Rect + 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                MTIT = "2"
                                Call FldKind()
                            End If
                            ' The PI's figures are added into the group totals. SAMT and the
                            ' adjustment amounts are then cleared so the next PI starts from zero.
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
                        Else
                            ' Not the last line of the PI: when DORS is "2" a detail row needs one
                            ' line of room. Otherwise nothing is printed for this row, but its
                            ' amount still adds into SAMT.
                            If PAGEREST >= LINH Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Call FldKind() : MoreRec = MoreRec + 1
                                End If
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                Printer.NewPage()
                                PAGEREST = PAGEHIGH
                                CY = 400 : CX = 400 : Pag = Pag + 1
                                Rect = 1 : Call ClmTle() : Rect = Rect + 1
                                If Trim(DORS) = "2" Then
                                    MTIT = "1" : Call FldKind() : MoreRec = MoreRec + 1
                                End If
                                Rect = Rect + 1
                            End If
                        End If
                        ' On the last Rs4 row the cursor is pushed to EOF, so the loop ends
                        ' instead of revisiting that row.
                        If LASTREC <> "Y" Then
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    Else
                        ' Other PIs of the same factory are skipped. Reaching a different factory
                        ' clears the PI amounts and forces the loop to end.
                        If Rs4.Fields("FCTY").Value = MFA Then
                            Rs4.MoveNext()
                        Else
                            SAMT = 0 : MINAA = 0 : MINAB = 0
                            MOUAA = 0 : MOUAB = 0
                            MFT = " "
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    End If
                Loop      ' Whether match with Pinbr & factory? 
            End If
            ' The group totals row prints when the next Rs5 code differs from OFA or Rs5 is used
            ' up. OrElse keeps Fields from being read at EOF.
            If LASTREC <> "Y" Then
                Rs5.MoveNext()
                If Rs5.EOF OrElse Rs5.Fields("CODE").Value <> OFA Then
                    CTINVA = Format(TTINVA, "###,###,##0.0")
                    CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0")
                    COUAMT = Format(TOUAMT, "###,###,##0.0")
                    ' The totals row needs two lines of room; otherwise it moves to a fresh page.
                    ' Either way a heavy rule is drawn one line below it.
                    If PAGEREST >= LINH * 2 Then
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
                        CY = 400 : CX = 400 : Pag = Pag + 1
                        Rect = 1 : Call ClmTle() : Rect = Rect + 1
                        MTIT = "3"
                        Call FldKind()
                        Printer.DrawWidth = 4
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    End If
                    ' Group totals are cleared and OFA moves to the new code, so the next group
                    ' sums from zero.
                    TAMT = 0
                    TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
                    TINAMT = 0 : TOUAMT = 0
                    If Not Rs5.EOF Then OFA = Rs5.Fields("CODE").Value
                End If
                MFT = " "
            Else
                ' Rs4 has been fully printed. Final totals print, and Rs5 is pushed to EOF so any
                ' remaining Rs5 rows are not visited.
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
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    Printer.NewPage()
                    PAGEREST = PAGEHIGH
                    CY = 400 : CX = 400 : Pag = Pag + 1
                    Rect = 1 : Call ClmTle() : Rect = Rect + 1
                    MTIT = "3"
                    Call FldKind()
                End If
                TAMT = 0
                TTINVA = 0 : TTNETA = 0 : MTTAXA = 0 : TBEPAY = 0
                TINAMT = 0 : TOUAMT = 0
                OFA = Rs5.Fields("CODE").Value
                Rs5.MoveLast()
                Rs5.MoveNext()
            End If
        Loop
        ' The closing line uses the 標楷體 font. It is measured with the same ×15 scaling so its
        ' right edge sits 150 units inside the last rule.
        XFont = New System.Drawing.Font("標楷體", 11)
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH)
        ' EndDoc sends the finished pages. The recordsets and connections are closed only after
        ' that.
        Printer.EndDoc()
        Rs5.Close()
        Conn5.Close()
        Rs4.Close()
        Conn4.Close()
        Rs1.Close()
        Conn1.Close()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()
        ' The form closes itself and hands control back to EXPALL, which is enabled again.
        EXPALL.Enabled = True : EXPALL.Show()
    End Sub

End Class
