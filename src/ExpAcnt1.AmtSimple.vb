' Prints an amount report from Rs4 lines, grouped by the CODE values in Rs5, and then returns to
' the EXPALL form. AmtSimple first measures every Rs4 row to size twelve columns. It shrinks the
' font until they fit a fixed width and turns the widths into shared FldPnt and FldChr positions.
' It then walks Rs5: for each row it pulls amount, discount and adjustment fields from Rs7 for the
' matching PINUMBER and PKNO, then walks the Rs4 lines for that FCTY and PI. Output goes through
' ClmTle and FldKind, steered by the shared MTIT, Rect, CY and PAGEREST values set here, so their
' order before each call matters.
Imports ADODB

Partial Public Class ExpAcnt1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' There are two phases: a layout pass over Rs4 that fixes column widths and positions, then a
    ''' print pass driven by Rs5. Almost every working value here is a form-level field rather than
    ''' a local, so the called routines see whatever was last assigned.
    ''' </summary>
    Public Sub AmtSimple()

        ControlHide()
        Me.Refresh()
        ' FONTSZ starts at 11 and drops by one point for each failed fit attempt in the loop
        ' below.
        FONTSZ = 11

        ' DifLen starts at 0 so the fit loop runs at least once.
        DifLen = 0

        ' Each pass re-measures all Rs4 rows at the current FONTSZ, and the loop ends once the
        ' spare width is 15 or more. Example: widths summing to 9000 give DifLen = 10773 - 9000 -
        ' 20 = 1753 and EaMLen = Int(1753 / 8 / 2) = 109, so the loop stops.
        Do While DifLen < 15
            ' The per-column maxima are cleared each pass; otherwise widths from a larger font
            ' would survive and the fit could never succeed.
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
            ' SAMT restarts each pass because it is re-accumulated row by row to size column 12.
            TAMT = 0
            SAMT = 0
            PIRECNO = 1
            ' XFont is rebuilt from the current FONTSZ, so each pass measures with the reduced
            ' size.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Rs4 must hold at least one row, since ADO raises an error on MoveFirst over an empty
            ' recordset.
            Rs4.MoveFirst()
            Do While Rs4.EOF <> True
                ' Each width is the MeasureString width times 15, written into a scratch text box
                ' and read back with CDbl. The column keeps the largest value seen. Column 1
                ' measures the FCTY text plus a fixed suffix.
                Text61.Text = g.MeasureString((Rs4.Fields("FCTY").Value & "工廠代"), XFont).Width * 15
                If CDbl(Text61.Text) > FldLen1 Then
                    FldLen1 = CDbl(Text61.Text)
                End If
                Text62.Text = g.MeasureString((Rs4.Fields("PINO").Value), XFont).Width * 15
                If CDbl(Text62.Text) > FldLen2 Then
                    FldLen2 = CDbl(Text62.Text)
                End If
                Text63.Text = g.MeasureString((Rs4.Fields("SRCN").Value), XFont).Width * 15
                If CDbl(Text63.Text) > FldLen3 Then
                    FldLen3 = CDbl(Text63.Text)
                End If
                ' Text56 picks the field measured for column 4: "2" OURNBR, "3" PINBR, "4"
                ' FCTYNBR, anything else NBR. Trim lets padded input still match.
                If Trim(Text56.Text) = "2" Then
                    Text64.Text = g.MeasureString((Rs4.Fields("OURNBR").Value), XFont).Width * 15
                Else
                    If Trim(Text56.Text) = "3" Then
                        Text64.Text = g.MeasureString((Rs4.Fields("PINBR").Value), XFont).Width * 15
                    Else
                        If Trim(Text56.Text) = "4" Then
                            Text64.Text = g.MeasureString((Rs4.Fields("FCTYNBR").Value), XFont).Width * 15
                        Else
                            Text64.Text = g.MeasureString((Rs4.Fields("NBR").Value), XFont).Width * 15
                        End If
                    End If
                End If
                If CDbl(Text64.Text) > FldLen4 Then
                    FldLen4 = CDbl(Text64.Text)
                End If
                Text65.Text = g.MeasureString((Rs4.Fields("PSHQTY").Value), XFont).Width * 15
                If CDbl(Text65.Text) > FldLen5 Then
                    FldLen5 = CDbl(Text65.Text)
                End If
                Text66.Text = g.MeasureString((Rs4.Fields("UNIT").Value), XFont).Width * 15
                If CDbl(Text66.Text) > FldLen6 Then
                    FldLen6 = CDbl(Text66.Text)
                End If
                ' Columns 7, 9 and 11 only ever measure the fixed "NT$" text, so their maxima are
                ' the same on every row.
                Text67.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text67.Text) > FldLen7 Then
                    FldLen7 = CDbl(Text67.Text)
                End If
                ' CST is formatted to three decimals and kept in MQUP, so column 10 uses the cost
                ' as printed. Example: CST 1.23456 gives MQUP "1.235", and PSHQTY 10 then gives
                ' "12.35".
                Text68.Text = g.MeasureString(Format((Rs4.Fields("CST").Value), "#####0.000"), XFont).Width * 15
                MQUP = Format((Rs4.Fields("CST").Value), "#####0.000")
                If CDbl(Text68.Text) > FldLen8 Then
                    FldLen8 = CDbl(Text68.Text)
                End If
                Text69.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text69.Text) > FldLen9 Then
                    FldLen9 = CDbl(Text69.Text)
                End If
                Text610.Text = g.MeasureString(Format((Rs4.Fields("PSHQTY").Value * MQUP), "######0.00"), XFont).Width * 15
                If CDbl(Text610.Text) > FldLen10 Then
                    FldLen10 = CDbl(Text610.Text)
                End If
                Text611.Text = g.MeasureString("NT$", XFont).Width * 15
                If CDbl(Text611.Text) > FldLen11 Then
                    FldLen11 = CDbl(Text611.Text)
                End If
                ' SAMT keeps growing across all rows, so column 12 is sized for the largest
                ' cumulative total, not a single line.
                SAMT = SAMT + (MQUP * Rs4.Fields("PSHQTY").Value)
                Text612.Text = g.MeasureString(Format(SAMT, "###,###,##0.0"), XFont).Width * 15
                If CDbl(Text612.Text) > FldLen12 Then
                    FldLen12 = CDbl(Text612.Text)
                End If
                Rs4.MoveNext()
            Loop
            ' The summed column widths are compared against the fixed usable width of 10773 less
            ' 20.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12
            DifLen = 10773 - TtlWidth - 20
            ' The spare width is split into 16 margins. There are eight column groups: columns 1
            ' to 4 alone, then 5+6, 7+8, 9+10 and 11+12 as pairs, and each group gets EaMLen on
            ' both sides. Below 16 there is not one unit per margin, so the font shrinks instead.
            If DifLen >= 16 Then
                EaMLen = Int(DifLen / 8 / 2)
            Else
                FONTSZ = FONTSZ - 1
            End If
        Loop
        ' Positions run left to right from x = 400: each FldPnt is a group edge and each FldChr is
        ' where a column's text starts. Example with EaMLen 109 and FldLen1 600: FldChr1 = 400 + 3
        ' + 109 = 512, FldPnt2 = 512 + 600 + 109 = 1221.
        FldPnt1 = 400
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        FldPnt3 = FldChr2 + FldLen2 + EaMLen
        FldChr3 = FldPnt3 + 2 + EaMLen
        FldPnt4 = FldChr3 + FldLen3 + EaMLen
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        ' In a paired group the -2 cancels the usual +2, so the first column starts exactly EaMLen
        ' after its edge. The second column follows it with only a 2-unit gap.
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
        ' FldPnt9 is the right end of every horizontal rule and the anchor for the closing page
        ' count.
        FldPnt9 = FldChr12 + FldLen12 + EaMLen
        ' PAGEREST is the vertical space left on the page. It is reset to PAGEHIGH on each new
        ' page and checked against multiples of LINH before output.
        PAGEHIGH = 13800
        PAGEREST = PAGEHIGH
        CX = 400
        CY = 400
        Printer.FontName = "TIMES NEW ROMAN"
        Printer.DrawStyle = 0
        ' Rect = 1 means the column titles are still due on the current page; ClmTle is called
        ' when it is 1, and Rect is raised afterwards.
        Rect = 1
        Pag = 1
        ' All running totals restart here because the layout pass left SAMT holding the full sum.
        SAMT = 0
        TAMT = 0
        TTINVA = 0
        TTNETA = 0
        MTTAXA = 0
        TBEPAY = 0
        TINAMT = 0
        TOUAMT = 0
        ' MFT is set to "Y" or "N" per Rs4 line below and blanked again between groups.
        MFT = " "
        EXT = " "
        ' Rs5 is walked in CODE order, so rows with the same CODE are adjacent. OFA holds the CODE
        ' of the current group, and a change in it triggers the subtotal.
        Rs5.Requery()
        Rs5.Index = "CODE"
        Rs5.MoveFirst()
        OFA = Rs5.Fields("CODE").Value
        ' The sentinel "ZZZZZZZZ" is compared as an empty code, matching how MFA is blanked below.
        If OFA = "ZZZZZZZZ" Then
            OFA = ""
        End If
        Do While Rs5.EOF <> True
            MFA = Rs5.Fields("CODE").Value
            ' For the sentinel, MFA becomes empty for the Rs4 lookups while ACFA keeps the
            ' sentinel, so the Rs7 block can put a fixed label into MSNM.
            If Trim(MFA) = "ZZZZZZZZ" Then
                MFA = ""
                ACFA = "ZZZZZZZZ"
            Else
                ACFA = MFA
            End If
            PKPI = Rs5.Fields("PINUMBER").Value
            PKBT = Rs5.Fields("PKNO").Value
            ' RCT is cleared for each Rs5 row; it becomes 1 only at the last Rs4 line of a PI.
            RCT = 0
            ' Rs7 and Conn7 are closed at the end of every pass, so they must be open again before
            ' Rs7.Requery; OpenFaAcnt is the only call in between.
            OpenFaAcnt()
            Rs7.Requery()
            Rs7.Index = "PINUMBER"
            ' The per-PI values are cleared before the lookup, so a PI with no matching Rs7 row
            ' prints blanks and zeros rather than the previous PI's values.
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
            ' Seek lands on the first row with this PINUMBER. Several rows can share it, so the
            ' loop scans forward for the one whose PKNO also matches.
            Rs7.Seek(PKPI, SeekEnum.adSeekFirstEQ)
            If Rs7.EOF <> True Then
                Do While Rs7.EOF <> True
                    ' On a match each field is copied behind a DBNull check. Numbers default to 0
                    ' and their formatted text to an empty string, so missing amounts print blank
                    ' rather than 0.0.
                    If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                        If ACFA = "ZZZZZZZZ" Then
                            MSNM = "無工廠"
                        Else
                            If IsDBNull(Rs7.Fields("SNME").Value) = False AndAlso Trim(Rs7.Fields("SNME").Value) <> "" Then
                                MSNM = (Rs7.Fields("SNME").Value & Rs7.Fields("CODE").Value)
                            Else
                                MSNM = Rs7.Fields("CODE").Value
                            End If
                        End If
                        If IsDBNull(Rs7.Fields("DSCNT").Value) = False Then
                            MDCNT = Rs7.Fields("DSCNT").Value
                        Else
                            MDCNT = 0
                        End If
                        If IsDBNull(Rs7.Fields("PSHAMT").Value) = False Then
                            NTSHA = Rs7.Fields("PSHAMT").Value
                        Else
                            NTSHA = 0
                        End If
                        If IsDBNull(Rs7.Fields("UNTAXAMT").Value) = False Then
                            NTAXA = Rs7.Fields("UNTAXAMT").Value
                            CTAXA = Format(Rs7.Fields("UNTAXAMT").Value, "###,###,##0.0")
                        Else
                            NTAXA = 0
                            CTAXA = ""
                        End If
                        ' UNPCNT gets fewer decimals as it grows: above 9999 none, 1000 to 9999
                        ' one, otherwise two. Examples: 12345.6 gives "12346", 1234.56 gives
                        ' "1234.6", 56.789 gives "56.79".
                        If IsDBNull(Rs7.Fields("UNPCNT").Value) = False Then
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
                        If IsDBNull(Rs7.Fields("UNNETAMT").Value) = False Then
                            NUNETA = Rs7.Fields("UNNETAMT").Value
                        Else
                            NUNETA = 0
                        End If
                        If IsDBNull(Rs7.Fields("UNINVAMT").Value) = False Then
                            NTINVA = Rs7.Fields("UNINVAMT").Value
                        Else
                            NTINVA = 0
                        End If
                        If IsDBNull(Rs7.Fields("ADVREST").Value) = False Then
                            NAVRS = Rs7.Fields("ADVREST").Value
                            CAVRS = Format(Rs7.Fields("ADVREST").Value, "###,###,##0.0")
                        Else
                            NAVRS = 0
                            CAVRS = ""
                        End If
                        If IsDBNull(Rs7.Fields("INARMK").Value) = False Then
                            MINRA = Rs7.Fields("INARMK").Value
                        Else
                            MINRA = ""
                        End If
                        If IsDBNull(Rs7.Fields("INBRMK").Value) = False Then
                            MINRB = Rs7.Fields("INBRMK").Value
                        Else
                            MINRB = ""
                        End If
                        If IsDBNull(Rs7.Fields("OTINA").Value) = False Then
                            MINAA = Rs7.Fields("OTINA").Value
                            CINAA = Format(Rs7.Fields("OTINA").Value, "###,###,##0.0")
                        Else
                            MINAA = 0
                            CINAA = ""
                        End If
                        If IsDBNull(Rs7.Fields("OTINB").Value) = False Then
                            MINAB = Rs7.Fields("OTINB").Value
                            CINAB = Format(Rs7.Fields("OTINB").Value, "###,###,##0.0")
                        Else
                            MINAB = 0
                            CINAB = ""
                        End If
                        If IsDBNull(Rs7.Fields("OUTARMK").Value) = False Then
                            MOURA = Rs7.Fields("OUTARMK").Value
                        Else
                            MOURA = ""
                        End If
                        If IsDBNull(Rs7.Fields("OUTBRMK").Value) = False Then
                            MOURB = Rs7.Fields("OUTBRMK").Value
                        Else
                            MOURB = ""
                        End If
                        If IsDBNull(Rs7.Fields("OTOUTA").Value) = False Then
                            MOUAA = Rs7.Fields("OTOUTA").Value
                            COUAA = Format(Rs7.Fields("OTOUTA").Value, "###,###,##0.0")
                        Else
                            MOUAA = 0
                            COUAA = ""
                        End If
                        If IsDBNull(Rs7.Fields("OTOUTB").Value) = False Then
                            MOUAB = Rs7.Fields("OTOUTB").Value
                            COUAB = Format(Rs7.Fields("OTOUTB").Value, "###,###,##0.0")
                        Else
                            MOUAB = 0
                            COUAB = ""
                        End If
                        If IsDBNull(Rs7.Fields("PPAIDAMT").Value) = False Then
                            NPPAYA = Rs7.Fields("PPAIDAMT").Value
                            CPPAYA = Format((Rs7.Fields("PPAIDAMT").Value), "###,###,##0.0")
                        Else
                            NPPAYA = 0
                            CPPAYA = ""
                        End If
                        If IsDBNull(Rs7.Fields("NOPAYAMT").Value) = False Then
                            NTNOPAY = Rs7.Fields("NOPAYAMT").Value
                            CTNOPAY = Format((Rs7.Fields("NOPAYAMT").Value), "###,###,##0.0")
                        Else
                            NTNOPAY = 0
                            CTNOPAY = ""
                        End If
                        ' The amount due is PSHAMT after the MDCNT percent discount, rounded to
                        ' one decimal. UNTAXAMT is added, OTINA and OTINB subtracted, OTOUTA and
                        ' OTOUTB added, PPAIDAMT subtracted, and the result rounded again.
                        ' Example: 1000 at 5% gives 950.0, then +47.5, -100 and -200 give 697.5. A
                        ' negative result is shown as 0.
                        NBEPAY = Format((Format((NTSHA * (1 - (MDCNT / 100))), "#######0.0") + NTAXA - MINAA - MINAB + MOUAA + MOUAB - NPPAYA), "#######0.0")
                        If NBEPAY < 0 Then
                            NBEPAY = 0
                        End If
                        CBEPAY = Format(NBEPAY, "###,###,##0.0")
                        ' MoveLast then MoveNext puts Rs7 past its end, so the scan stops after
                        ' the first match.
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        ' A different PINUMBER means the run for PKPI ended without a PKNO match,
                        ' so the values are cleared and the scan is forced to end. Rows with the
                        ' same PINUMBER but another PKNO are just skipped.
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

                Loop
            Else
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

            Rs7.Close()
            Conn7.Close()
            ' CDCNT is the discount percent as text, for example 5 gives "5.00".
            CDCNT = Format(MDCNT, "#0.00")
            MFT = "N"
            ' Rs4 is requeried and set to the FCTYPINO index before each seek, and Seek then puts
            ' it on the first row for FCTY MFA.
            Rs4.Requery()
            Rs4.Index = "FCTYPINO"
            Rs4.Seek(MFA, SeekEnum.adSeekFirstEQ)
            If Rs4.EOF <> True Then
                Do While Rs4.EOF <> True
                    ' For a line of this PI, the next row is peeked to see whether this line
                    ' closes the PI group. Same PI and FCTY means more lines follow (RCT 0). Same
                    ' FCTY with another PI ends the group with MFT "Y". Another FCTY ends it with
                    ' MFT "N". MovePrevious then returns to the current line.
                    If Rs4.Fields("PINO").Value = PKPI And Rs4.Fields("FCTY").Value = MFA Then
                        Rs4.MoveNext()
                        If Rs4.EOF <> True Then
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
                        Else
                            ' At the end of Rs4 this line closes its group, and LASTREC "Y" later
                            ' ends both the Rs4 and the Rs5 loop.
                            LASTREC = "Y"
                            RCT = 1
                            Rs4.MovePrevious()
                        End If
                        ' Each line amount is CST times PSHQTY rounded to one decimal, and SAMT
                        ' sums them for the PI. The discount is taken on the running sum: SAMT
                        ' 697.5 with MDCNT 5 gives 34.9, net 662.6.
                        NISAM = Format((Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value), "#######0.0")
                        ISAMT = Format(NISAM, "###,###,##0.0")
                        SAMT = SAMT + NISAM
                        CSAMT = Format(SAMT, "###,###,##0.0")
                        NSDNTAM = Format(((SAMT * MDCNT) / 100), "###,###,##0.0")
                        CSDNTAM = Format(NSDNTAM, "###,###,##0.0")
                        NSNETAM = SAMT - NSDNTAM
                        CSNETAM = Format(NSNETAM, "###,###,##0.0")

                        ' Column titles go out once per page, before the first line printed after
                        ' a page start.
                        If Rect = 1 Then
                            ClmTle()
                            Rect = Rect + 1
                        End If
                        ' A group-closing line first checks for five line heights. It then prints
                        ' MTIT "1" or "1-0" by DORS, a 3-wide rule and the MTIT "2" row. Without
                        ' room, a 4-wide rule ends the page and the same sequence follows the
                        ' titles on a new one.
                        If RCT = 1 Then
                            If PAGEREST >= LINH * 5 Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                Else
                                    MTIT = "1-0"
                                End If
                                FldKind()
                                Rect = Rect + 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)
                                MTIT = "2"
                                FldKind()
                            Else

                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)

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
                                Rect = Rect + 1
                                Printer.DrawWidth = 3
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)
                                MTIT = "2"
                                FldKind()
                            End If
                            ' After the group is printed, its values roll into the CODE-level
                            ' totals, and the per-PI amounts are cleared so the next PI starts
                            ' from zero.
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
                            ' Lines that do not close a group go through FldKind only when DORS is
                            ' "2"; otherwise they only add to SAMT.
                            If PAGEREST >= LINH Then
                                If Trim(DORS) = "2" Then
                                    MTIT = "1"
                                    FldKind()
                                End If
                            Else
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)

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
                                End If
                                Rect = Rect + 1
                            End If
                        End If

                        ' After a closing line at the end of Rs4, the cursor is forced past the
                        ' end, which ends this scan.
                        If LASTREC <> "Y" Then
                            Rs4.MoveNext()
                        Else
                            Rs4.MoveLast()
                            Rs4.MoveNext()
                        End If
                    Else
                        ' Rows of the same FCTY with another PI are skipped. A row of another FCTY
                        ' means MFA's rows are done, so group amounts are cleared and the scan is
                        ' forced to end.
                        If Rs4.Fields("FCTY").Value = MFA Then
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
                ' With no Rs4 rows for MFA nothing is printed for this Rs5 row; only the group
                ' amounts are cleared.
                SAMT = 0
                MINAA = 0
                MINAB = 0
                MOUAA = 0
                MOUAB = 0
                MFT = " "
            End If

            ' Rs5 advances here. When the next row has another CODE, or there is none, the CODE
            ' subtotal prints with MTIT "3" and a 4-wide rule one line below it. A new page comes
            ' first if fewer than two line heights remain.
            If LASTREC <> "Y" Then
                Rs5.MoveNext()
                If Rs5.EOF = True OrElse Rs5.Fields("CODE").Value <> OFA Then
                    CTINVA = Format(TTINVA, "###,###,##0.0")
                    CTNETA = Format(TTNETA, "###,###,##0.0")
                    CTXAMT = Format(MTTAXA, "###,###,##0.0")
                    CTBEPAY = Format(TBEPAY, "###,###,##0.0")
                    CINAMT = Format(TINAMT, "###,###,##0.0")
                    COUAMT = Format(TOUAMT, "###,###,##0.0")

                    If PAGEREST >= LINH * 2 Then
                        MTIT = "3"
                        FldKind()
                        Printer.DrawWidth = 4
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)
                    Else
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)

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
                        Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)
                    End If
                    ' CODE totals restart for the next group, and OFA moves to the new CODE only
                    ' while Rs5 is still on a row.
                    TAMT = 0
                    TTINVA = 0
                    TTNETA = 0
                    MTTAXA = 0
                    TBEPAY = 0
                    TINAMT = 0
                    TOUAMT = 0
                    If Rs5.EOF <> True Then OFA = Rs5.Fields("CODE").Value
                End If
                MFT = " "
            Else
                ' When Rs4 ran out during this Rs5 row, the current totals print as the final
                ' subtotal. Rs5 is then forced to EOF, which ends the print pass even if Rs5 rows
                ' remain.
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
                    Printer.Line(FldPnt1, CY, FldPnt9, CY, , False)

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
                ' OFA is read before MoveLast, while Rs5 is still positioned on a row.
                OFA = Rs5.Fields("CODE").Value
                Rs5.MoveLast()
                Rs5.MoveNext()

            End If
        Loop
        ' The closing text shows the page count, right-aligned 150 units left of FldPnt9 by its
        ' width measured with XFont, with a 4-wide rule one line below.
        Printer.DrawWidth = 4
        Printer.FontName = "標楷體"
        Printer.FontSize = 11
        Printer.CurrentX = FldPnt9 - 150 - (g.MeasureString("共 " & Pag & " 頁  結 束", XFont).Width * 15)
        Printer.CurrentY = CY
        Printer.Print("共 " & Pag & " 頁  結 束")
        Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH, , False)
        ' EndDoc finishes the print job before CloseRsConn and the message. Statements after
        ' Me.Close still run because Close does not leave the Sub.
        Printer.EndDoc()
        CloseRsConn()
        MsgBox("印 好 了 ! 請點此一下或按 ENTER 鍵 ! ")
        Me.Close()

        ' EXPALL is re-enabled and shown once this form has closed.
        EXPALL.Enabled = True
        EXPALL.Show()
    End Sub
End Class
