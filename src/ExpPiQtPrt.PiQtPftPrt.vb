' Prints a profit analysis of the records in the ADODB recordset Rs1 as a ruled table sized to a
' fixed printable width. It hides the input controls, reads the exchange rate, freight and expense
' percentage from text boxes, then makes repeated measuring passes over Rs1. Each pass fills
' missing values, computes each row's margin and amount, keeps the running totals TAMT and OTAMT,
' and records the widest text of each of up to 13 columns, shrinking the font until spare width
' remains. Column edges come from those widths, and a printer is chosen on the first call. A
' printing pass then draws title, header and rows through PftTitle, PftClmTle and PftFldKind,
' which share class-level fields such as the FldPnt and FldChr positions, OPFT, SAMT, MTIT, CY and
' LINH.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility


Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the whole report in one call; the class-level FSTPRT decides whether a print dialog
    ''' is shown first ("Y"), skipped ("N") or whether printing is abandoned ("STOP").
    ''' </summary>
    Sub PiQtPftPrt()
        ' Hides the entry form. Concatenation yields names Label10 to Label130 and Text10 to
        ' Text130 for i = 0 to 30, plus Label51 to Label55 and Text51 to Text55. Hidden text boxes
        ' keep their values, so Text51 to Text53 are still read below.
        ControlHide()
        Me.Top = 0
        Me.Left = 0 * ProSinMdl01.ScrRate2
        Me.Height = 7200 * ProSinMdl01.ScrRate
        Me.Width = 9600 * ProSinMdl01.ScrRate2
        Dim i As Integer
        For i = 0 To 30
            Controls.Item("Label1" & CStr(i)).Visible = False
            Controls.Item("Text1" & CStr(i)).Visible = False
            If i > 0 And i <= 5 Then
                Controls.Item("Label5" & CStr(i)).Visible = False
                Controls.Item("Text5" & CStr(i)).Visible = False
            End If
        Next i
        CmdDo.Visible = False

        ' A blank rate gives 0, and a zero MQRAT stops every row from getting a margin, because
        ' the margin block needs MQRAT <> 0. Non-numeric text makes CDbl throw.
        If Trim(Text52.Text) <> "" Then
            MQRAT = CDbl(Text52.Text)
        Else
            MQRAT = 0
        End If
        If Trim(Text51.Text) <> "" Then
            MFRT = CDbl(Text51.Text)
        Else
            MFRT = 0
        End If
        If Trim(Text53.Text) <> "" Then
            OTEXPN = CDbl(Text53.Text)
        Else
            OTEXPN = 0
        End If
        If PRTFORM = "QTPFT" Then
            OpenRs1()
        Else
            OpenRs1()
        End If
        ' Starts at 11 points. Each pass that leaves less than 15 units of spare width drops the
        ' font by one point and measures everything again.
        FONTSZ = 11
        DifLen = 0
        ' Repeats until the spare width DifLen is at least 15, or the font cannot shrink further.
        ' All widths and running totals are reset at the top of each pass, so only the last pass
        ' counts.
        Do While DifLen < 15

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
            FldLen13 = 0
            FldChr1 = 0
            FldChr5 = 0
            FldChr7 = 0
            FldChr8 = 0
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            TAMT = 0
            OTAMT = 0
            PIRECNO = 1

            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveFirst()
            Do While Rs1.EOF = False
                ' When MPUMK is blank, ITMREC is rewritten as 1, 2, 3 ... in the current index
                ' order. In both branches, null OUP, OPICST and PPINO become 0, 0 and "" before
                ' any later formatting or measuring reads them.
                If IsDBNull(MPUMK) = True Or Trim(MPUMK) = "" Then

                    Rs1.Fields("ITMREC").Value = PIRECNO
                    If IsDBNull(Rs1.Fields("OUP").Value) = True Then Rs1.Fields("OUP").Value = 0
                    If IsDBNull(Rs1.Fields("OPICST").Value) = True Then Rs1.Fields("OPICST").Value = 0
                    If IsDBNull(Rs1.Fields("PPINO").Value) = True Then Rs1.Fields("PPINO").Value = ""
                    Rs1.Update()
                    PIRECNO = PIRECNO + 1
                Else
                    If IsDBNull(Rs1.Fields("OUP").Value) = True Or IsDBNull(Rs1.Fields("OPICST").Value) = True Or IsDBNull(Rs1.Fields("PPINO").Value) = True Then
                        If IsDBNull(Rs1.Fields("OUP").Value) = True Then Rs1.Fields("OUP").Value = 0
                        If IsDBNull(Rs1.Fields("OPICST").Value) = True Then Rs1.Fields("OPICST").Value = 0
                        If IsDBNull(Rs1.Fields("PPINO").Value) = True Then Rs1.Fields("PPINO").Value = ""
                        Rs1.Update()
                    End If
                End If
                ' A row gets a margin only when cost, quoted price and rate are all nonzero. Other
                ' rows keep the OPFT and SAMT left by the previous qualifying row and add nothing
                ' to TAMT or OTAMT.
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value
                If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
                    ' Format rounds QUP to the decimals chosen by the OptDci buttons, and the
                    ' result is converted back to a number to multiply by QTY. For example, QUP
                    ' 1.26 with one decimal gives "1.3", so QTY 10 adds 13. The three- and
                    ' four-decimal options also round the product to two places.
                    If OptDci0.Checked = True Then
                        OTAMT = OTAMT + (Format(Rs1.Fields("QUP").Value, "#########0") * Rs1.Fields("QTY").Value)
                    Else
                        If OptDci1.Checked = True Then
                            OTAMT = OTAMT + (Format(Rs1.Fields("QUP").Value, "#######0.0") * Rs1.Fields("QTY").Value)
                        Else
                            If OptDci3.Checked = True Then
                                OTAMT = OTAMT + Format((Format(Rs1.Fields("QUP").Value, "#####0.000") * Rs1.Fields("QTY").Value), "#######0.00")
                            Else
                                If OptDci4.Checked = True Then
                                    OTAMT = OTAMT + Format((Format(Rs1.Fields("QUP").Value, "####0.0000") * Rs1.Fields("QTY").Value), "#######0.00")
                                Else
                                    OTAMT = OTAMT + (Format(Rs1.Fields("QUP").Value, "######0.00") * Rs1.Fields("QTY").Value)
                                End If
                            End If
                        End If
                    End If
                    ' Finds the cost currency rate. It uses the row's own CRUSD when nonzero;
                    ' otherwise it seeks the currency code in Rs100 on index DLR, and falls back
                    ' to 1 when not found. A blank code uses LocUseDolr at rate 1.
                    If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                        PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                        If Rs1.Fields("CRUSD").Value <> 0 Then
                            PiQtMfaRate = Rs1.Fields("CRUSD").Value
                        Else
                            Rs100.Requery()
                            Rs100.Index = "DLR"
                            Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))
                            If Rs100.EOF = False Then
                                PiQtMfaRate = Rs100.Fields("RATE").Value
                            Else
                                PiQtMfaRate = 1
                            End If
                        End If
                    Else
                        PiQtMfaDlr = LocUseDolr
                        PiQtMfaRate = 1
                    End If
                    ' The measure factor is 1 when CFTCBM and FRTCAC are both "2" or both not "2",
                    ' and 1/35 when exactly one of them is "2". A blank CFTCBM counts as "1" with
                    ' factor 1.
                    If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                        PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                        If Rs1.Fields("CFTCBM").Value = "2" Then
                            If FRTCAC = "2" Then
                                PiQtMeaRate = 1
                            Else
                                PiQtMeaRate = 1 / 35
                            End If
                        Else
                            If FRTCAC = "2" Then
                                PiQtMeaRate = 1 / 35
                            Else
                                PiQtMeaRate = 1
                            End If
                        End If
                    Else
                        PiQtMFaMea = "1"
                        PiQtMeaRate = 1
                    End If
                    PiQtUseMfrt = MFRT * PiQtMeaRate
                    If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
                        If MCAC = "1" Then
                            ' With cost C = MPIC * rate / MQRAT, net price N = MQUP less OTEXPN
                            ' percent, and freight F = freight rate * MEA, the margin is (N-C)/C
                            ' for "1", (N-F-C)/C for "2", (N-F-C)/(C+F) for "3", and otherwise
                            ' (N-C-F)/MQUP, each times 100. SAMT is that percent /100 * MQUP *
                            ' QTY. Example: MQUP 10, OTEXPN 5, MPIC 240, rate 1, MQRAT 30 gives C
                            ' 8, N 9.5, OPFT 18.75, and with QTY 100 a SAMT of 187.50.
                            OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT), "#0.00")
                            SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                            TAMT = TAMT + SAMT
                        Else
                            If MCAC = "2" Then
                                OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT), "#0.00")
                                SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / (MPIC * PiQtMfaRate / MQRAT) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                                TAMT = TAMT + SAMT
                            Else
                                If MCAC = "3" Then
                                    OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA)), "#0.00")
                                    SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (PiQtUseMfrt * MMEA) - (MPIC * PiQtMfaRate / MQRAT)) * 100 / ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                                    TAMT = TAMT + SAMT
                                Else
                                    OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP * 100, "#0.00")
                                    SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC * PiQtMfaRate / MQRAT) + (PiQtUseMfrt * MMEA))) / MQUP * 100 / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                                    TAMT = TAMT + SAMT
                                End If
                            End If
                        End If
                    Else
                        OPFT = ""
                        SAMT = ""
                        TAMT = TAMT + 0
                    End If
                End If
                ' Each text is measured in the current trial font and the width is multiplied by
                ' 15. The text boxes serve only as scratch holders; each comparison converts the
                ' text back to a number and keeps the column maximum in FldLen1 to FldLen13.
                Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15
                If Text61.Text > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                ' The OptNbr buttons choose the number columns. OptNbr10 gives none, OptNbr0 to 3
                ' give one in FldLen2, and OptNbr4 to 9 give two, with the second in FldLen3.
                If OptNbr10.Checked = True Then
                    FldLen2 = 0
                    FldLen3 = 0
                End If
                If OptNbr0.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr1.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr2.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr3.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    FldLen3 = 0
                End If
                If OptNbr4.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
                    If Text63.Text > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr5.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
                    If Text63.Text > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr6.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
                    If Text63.Text > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr7.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
                    If Text63.Text > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr8.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
                    If Text63.Text > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If
                If OptNbr9.Checked = True Then
                    Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15
                    If Text62.Text > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                    Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15
                    If Text63.Text > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                End If

                Text64.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15
                If Text64.Text > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                Text65.Text = g.MeasureString(Format(Rs1.Fields("OUP").Value, "####0.0000"), XFont).Width * 15
                If Text65.Text > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                Text66.Text = g.MeasureString(Format(Rs1.Fields("OPICST").Value, "#####0.000"), XFont).Width * 15
                If Text66.Text > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                Text67.Text = g.MeasureString(Rs1.Fields("PPINO").Value, XFont).Width * 15
                If Text67.Text > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                ' The column is never narrower than its fixed heading string, even when every
                ' PPINO is empty.
                If FldLen7 < g.MeasureString("報單號碼", XFont).Width * 15 Then FldLen7 = g.MeasureString("報單號碼", XFont).Width * 15
                If OptDci0.Checked = True Then
                    Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "##########"), XFont).Width * 15
                Else
                    If OptDci1.Checked = True Then
                        Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#######0.0"), XFont).Width * 15
                    Else
                        If OptDci3.Checked = True Then
                            Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "#####0.000"), XFont).Width * 15
                        Else
                            If OptDci4.Checked = True Then
                                Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "####0.0000"), XFont).Width * 15
                            Else
                                Text68.Text = g.MeasureString(Format(Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15
                            End If
                        End If
                    End If
                End If
                If Text68.Text > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                ' One column holds both the cost and the currency code, so its width is the sum of
                ' the two measured texts.
                Text69.Text = g.MeasureString(Format(Rs1.Fields("PICST").Value, "#####0.000"), XFont).Width * 15 + g.MeasureString(Format(Rs1.Fields("CSTDLR").Value, "#0.0###"), XFont).Width * 15
                If Text69.Text > FldLen9 Then FldLen9 = CDbl(Text69.Text)
                Text610.Text = g.MeasureString(Format(Rs1.Fields("MEA").Value, "#0.0000"), XFont).Width * 15
                If Text610.Text > FldLen10 Then FldLen10 = CDbl(Text610.Text)
                Text611.Text = g.MeasureString(Rs1.Fields("FCTY").Value, XFont).Width * 15
                If Text611.Text > FldLen11 Then FldLen11 = CDbl(Text611.Text)
                ' OPFT and SAMT are already formatted strings, or the values carried over from an
                ' earlier row, so these widths follow whatever text the row will print.
                Text612.Text = g.MeasureString(Format(OPFT, "#0.00"), XFont).Width * 15
                If Text612.Text > FldLen12 Then FldLen12 = CDbl(Text612.Text)
                Text613.Text = g.MeasureString(Format(SAMT, "######0.00"), XFont).Width * 15
                If Text613.Text > FldLen13 Then FldLen13 = CDbl(Text613.Text)
                Rs1.MoveNext()
            Loop
            ' Spare width is 10773 minus the column total minus 30. Example: a total of 9500
            ' leaves 1243, and with 13 columns EaMLen = Int(1243 / 13 / 2) = 47, the padding on
            ' each side of every column's text.
            TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 + FldLen10 + FldLen11 + FldLen12 + FldLen13
            DifLen = 10773 - TtlWidth - 30
            If DifLen >= 15 Then
                ' The divisor is the number of columns that get padding: 13 when two number
                ' columns are shown, else 12.
                If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                    EaMLen = Int(((DifLen) / 13) / 2)
                Else
                    EaMLen = Int(((DifLen) / 12) / 2)
                End If
            Else
                EaMLen = 0
                ' At font size 1 the loop stops even if the columns still overflow, so EaMLen
                ' stays 0 and the table may run past the right edge.
                If FONTSZ > 1 Then FONTSZ = FONTSZ - 1 Else Exit Do
            End If
        Loop

        ' Each column has a rule position FldPnt(n) and a text start FldChr(n) = FldPnt(n) + 2 +
        ' EaMLen, with 3 for the first. The next rule is FldChr(n) + FldLen(n) + EaMLen. Example:
        ' EaMLen 47 and FldLen1 200 give FldChr1 350 and FldPnt2 597. FldPnt14 is the right
        ' border.
        FldPnt1 = 300
        FldChr1 = FldPnt1 + 3 + EaMLen
        FldPnt2 = FldChr1 + FldLen1 + EaMLen
        FldChr2 = FldPnt2 + 2 + EaMLen
        ' With at most one number column, FldPnt3 coincides with FldPnt2, so the third column has
        ' zero width. The next rule is then placed after FldLen2, and its rule is drawn over the
        ' second one.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            FldPnt3 = FldChr2 + FldLen2 + EaMLen
            FldChr3 = FldPnt3 + 2 + EaMLen
            FldPnt4 = FldChr3 + FldLen3 + EaMLen
        Else
            FldPnt3 = FldPnt2
            FldChr3 = FldPnt3 + 2 + EaMLen
            FldLen3 = 0
            FldPnt4 = FldChr3 + FldLen2 + EaMLen
        End If
        FldChr4 = FldPnt4 + 2 + EaMLen
        FldPnt5 = FldChr4 + FldLen4 + EaMLen
        FldChr5 = FldPnt5 + 2 + EaMLen
        FldPnt6 = FldChr5 + FldLen5 + EaMLen
        FldChr6 = FldPnt6 + 2 + EaMLen
        FldPnt7 = FldChr6 + FldLen6 + EaMLen
        FldChr7 = FldPnt7 + 2 + EaMLen
        FldPnt8 = FldChr7 + FldLen7 + EaMLen
        FldChr8 = FldPnt8 + 2 + EaMLen
        FldPnt9 = FldChr8 + FldLen8 + EaMLen
        FldChr9 = FldPnt9 + 2 + EaMLen
        FldPnt10 = FldChr9 + FldLen9 + EaMLen
        FldChr10 = FldPnt10 + 2 + EaMLen
        FldPnt11 = FldChr10 + FldLen10 + EaMLen
        FldChr11 = FldPnt11 + 2 + EaMLen
        FldPnt12 = FldChr11 + FldLen11 + EaMLen
        FldChr12 = FldPnt12 + 2 + EaMLen
        FldPnt13 = FldChr12 + FldLen12 + EaMLen
        FldChr13 = FldPnt13 + 2 + EaMLen
        FldPnt14 = FldChr13 + FldLen13 + EaMLen

        If FSTPRT = "Y" Then

            ' A dialog result of 1 (OK) continues; anything else marks the run as cancelled. The
            ' chosen printer is then made the system default through printui, waiting for it to
            ' finish, before a new Printer object is created. Quotes are stripped from the name so
            ' it can be wrapped in quotes on the command line.
            AA = PDialog1.ShowDialog

            If AA <> 1 Then
                FSTPRT = "STOP"
            Else
                FSTPRT = "N"
                ChoPrinter = PDialog1.PrinterSettings.PrinterName
                Call Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", Replace(ChoPrinter, """", "")), AppWinStyle.MinimizedFocus, True)
                Printer = New VB6.Printer
            End If
        End If
        If FSTPRT <> "STOP" Then
            ' Page height comes from Text55; a non-numeric value makes CDbl throw. Coordinates
            ' start at 300 across and 400 down.
            PAGEHIGH = CDbl(Text55.Text)
            PAGEREST = PAGEHIGH
            CX = 300
            CY = 400

            Printer.FontName = "TIMES NEW ROMAN"
            Printer.DrawStyle = 0
            Rect = 1
            Pag = 1
            Rs1.MoveFirst()
            ' The printing pass walks Rs1 again from the first record, after the measuring passes
            ' left it at EOF.
            Do While Rs1.EOF = False
                TtlLin = 1
                BndLin = 0
                ' Here cost is MPIC / MQRAT and freight is MFRT * MEA, without the currency and
                ' measure factors of the measuring pass, and nothing is added to TAMT or OTAMT.
                ' The printed totals come from the last measuring pass.
                MPIC = Rs1.Fields("PICST").Value
                MQUP = Rs1.Fields("QUP").Value
                MMEA = Rs1.Fields("MEA").Value
                If MPIC <> 0 And MQUP <> 0 And MQRAT <> 0 Then
                    If MCAC = "1" Then
                        OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MPIC / MQRAT)) * 100 / (MPIC / MQRAT), "#0.00")
                        SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MPIC / MQRAT)) * 100 / (MPIC / MQRAT) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                    Else
                        If MCAC = "2" Then
                            OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100 / (MPIC / MQRAT), "#0.00")
                            SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100 / (MPIC / MQRAT) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                        Else
                            If MCAC = "3" Then
                                OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100 / ((MPIC / MQRAT) + (MFRT * MMEA)), "#0.00")
                                SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - (MFRT * MMEA) - (MPIC / MQRAT)) * 100 / ((MPIC / MQRAT) + (MFRT * MMEA)) / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                            Else
                                OPFT = Format(((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC / MQRAT) + (MFRT * MMEA))) / MQUP * 100, "#0.00")
                                SAMT = Format(((MQUP - (MQUP * OTEXPN / 100)) - ((MPIC / MQRAT) + (MFRT * MMEA))) / MQUP * 100 / 100 * MQUP * Rs1.Fields("QTY").Value, "######0.00")
                            End If
                        End If
                    End If
                Else
                    OPFT = ""
                    SAMT = ""

                End If

                ' While Rect is 1, the title, the boxed column header and one data row are
                ' printed. MTIT is "0" only for page 1 and tells PftTitle which title to draw.
                If Rect = 1 Then
                    Printer.CurrentX = CX
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"

                    Printer.FontSize = 15
                    Printer.FontBold = True
                    If Pag = 1 Then
                        MTIT = "0"
                        PftTitle()
                    Else
                        MTIT = "1"
                        PftTitle()
                    End If
                    ' Draws the header box LINH (300) high from FldPnt1 to FldPnt14, with a
                    ' vertical rule at every column edge. PftClmTle then fills in the headings.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 300
                    LINH = 300
                    CY = Printer.CurrentY + 100
                    Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                    Printer.Line(FldPnt14, CY, FldPnt14, CY + LINH, , False, False)
                    Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
                    Printer.Line(FldPnt1, CY + LINH, FldPnt14, CY + LINH, , False, False)
                    Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , False, False)
                    Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , False, False)
                    Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , False, False)
                    Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , False, False)
                    Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , False, False)
                    Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, , False, False)
                    Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                    Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, , False, False)
                    Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, , False, False)
                    Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, , False, False)
                    Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH, , False, False)
                    Printer.Line(FldPnt13, CY, FldPnt13, CY + LINH, , False, False)
                    ' OPFT and SAMT for the current record are set before PftFldKind runs, and Rs1
                    ' is advanced only after it.
                    PftClmTle()
                    MTIT = "1"
                    PftFldKind()

                    Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
                    Rs1.MoveNext()
                Else
                    ' A row is printed on the current page only while PAGEREST is at least one
                    ' line height. Otherwise the page is closed and the row goes on a fresh page.
                    If PAGEREST >= LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        CY = Printer.CurrentY
                        LINH = 300
                        MTIT = "1"
                        PftFldKind()

                        Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
                    Else
                        ' Closes the table with a bottom rule, then right-aligns "PAGE n" so it
                        ' ends 300 left of the right border, measured in the same font as the
                        ' columns.
                        Printer.FontBold = True
                        Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
                        CY = CY + 10
                        Printer.CurrentY = CY
                        Printer.FontSize = FONTSZ
                        Printer.FontBold = True
                        Printer.CurrentX = FldPnt14 - g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15 - 300
                        Printer.Print("PAGE   " & Format(Pag, "####"))
                        Printer.FontBold = False
                        ' Resets position and remaining height for the new page. After NewPage the
                        ' title and the header box are redrawn just as on the first page.
                        Pag = Pag + 1
                        CX = 300
                        CY = 400
                        PAGEREST = PAGEHIGH

                        Printer.NewPage()
                        MTIT = "1"
                        PftTitle()
                        ' PAGTRN is set to "Y" after each page break.
                        PAGTRN = "Y"

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 300
                        LINH = 300
                        CY = Printer.CurrentY + 100
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH, , False, False)
                        Printer.Line(FldPnt14, CY, FldPnt14, CY + LINH, , False, False)
                        Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
                        Printer.Line(FldPnt1, CY + LINH, FldPnt14, CY + LINH, , False, False)
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH, , False, False)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH, , False, False)
                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH, , False, False)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH, , False, False)
                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH, , False, False)
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH, , False, False)
                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH, , False, False)
                        Printer.Line(FldPnt9, CY, FldPnt9, CY + LINH, , False, False)
                        Printer.Line(FldPnt10, CY, FldPnt10, CY + LINH, , False, False)
                        Printer.Line(FldPnt11, CY, FldPnt11, CY + LINH, , False, False)
                        Printer.Line(FldPnt12, CY, FldPnt12, CY + LINH, , False, False)
                        Printer.Line(FldPnt13, CY, FldPnt13, CY + LINH, , False, False)
                        PftClmTle()
                        ' After a break, the header is one line high before the carried-over row
                        ' is drawn by PftFldKind.
                        CY = CY + LINH
                        MTIT = "1"
                        PftFldKind()

                        Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
                    End If
                    Rs1.MoveNext()

                End If
            Loop
            ' Closes the last row, then moves one line down for the summary in the column font
            ' size.
            Printer.Line(FldPnt1, CY, FldPnt14, CY, , False, False)
            CY = CY + LINH
            Printer.CurrentX = FldPnt1
            Printer.CurrentY = CY
            Printer.FontSize = FONTSZ
            Printer.FontBold = True
            ' Overall margin is TAMT / OTAMT * 100, rounded to 4 places. OTAMT is zero when no row
            ' had nonzero cost, price and rate, and the margin then prints as 0.
            Printer.Print("P/I 可分析總額: " & OTAMT & "------可分析利潤: " & TAMT & " -----" & If(OTAMT <> 0, System.Math.Round(TAMT / OTAMT * 100, 4), 0) & "%")
            ' EndDoc sends the job. CmdEnd is then shown and scaled by the screen ratios so the
            ' user can close the form.
            Printer.EndDoc()
            CmdEnd.Visible = True
            CmdEnd.Text = "印好了, 請點一下這裏 !!"
            CmdEnd.Top = 1750 * ProSinMdl01.ScrRate
            CmdEnd.Left = 1500 * ProSinMdl01.ScrRate2
            CmdEnd.Height = 500 * ProSinMdl01.ScrRate
            CmdEnd.Width = 2000 * ProSinMdl01.ScrRate2
        Else
            ' On a cancelled dialog nothing is printed; the same button is placed in the same spot
            ' with a cancellation message.
            CmdEnd.Visible = True
            CmdEnd.Text = "印表取消了, 請點這裏結束 !!"
            CmdEnd.Top = 1750 * ProSinMdl01.ScrRate
            CmdEnd.Left = 1500 * ProSinMdl01.ScrRate2
            CmdEnd.Height = 500 * ProSinMdl01.ScrRate
            CmdEnd.Width = 2000 * ProSinMdl01.ScrRate2
        End If
    End Sub
End Class
