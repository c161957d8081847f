' Prints the order items held in Rs1 as a ruled table. A first pass walks every record, fills null
' fields and measures the widest text of each column. It lowers the font in half-point steps until
' the spare page width gives each column a margin (EaMLen) of at least 20, then derives the rule
' and text positions from those widths. After an optional printer dialog, a second pass totals
' quantities by unit, counts each record's description lines and prints them through FldKind,
' starting new pages with EngTitle and ClmTle headings. Every path that reaches the dialog ends by
' setting "AM" mode and calling LodrQtItemShow.
Imports VB = Microsoft.VisualBasic

Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When Rs1 has no records, only PRTFORM is set and nothing is printed. FSTPRT "Y" makes it ask
    ''' for a printer first. Positions, CY, LINH, PAGEREST, MTIT and xxi are form-level fields set
    ''' around the calls to EngTitle, ClmTle and FldKind.
    ''' </summary>
    Sub LqtPrt()
        PRTFORM = "ODPRNT"
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            ' Both passes below walk the records in this index order.
            Rs1.Index = "ITMREC"
            Dim xxk As Double
            FONTSZ = 11
            DifLen = 0
            Rs1.MoveFirst()
            ' Only EaMLen of 20 or more ends this loop, because that needs DifLen of at least 280.
            ' Every other outcome either leaves DifLen under 14 or resets it to 0.
            While DifLen < 15
                FldLen1 = 0
                FldLen2 = 0
                FldLen3 = 0
                FldLen4 = 0
                FldLen5 = 0
                FldLen6 = 0
                FldLen7 = 0
                FldLen8 = 0
                FldLen9 = 0
                FldChr1 = 0
                FldChr5 = 0
                FldChr7 = 0
                FldChr8 = 0
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Applies only to sizes strictly between 9 and 11. For example, 10 gives 10 / 9 *
                ' 1.1 ≈ 1.222, while 11 and anything 9 or below get 1.02.
                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = FONTSZ / 9 * 1.1
                Else
                    LENPCNT = 1.02
                End If
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                TAMT = 0
                MDLR = MQDLR
                Rs1.MoveFirst()
                While Not Rs1.EOF
                    For Lti = 0 To Rs1.Fields.Count - 1
                        ' Fields of type 202 get an empty string and all other nulls get 0. Update
                        ' writes these back, so the string joins and arithmetic below, and in the
                        ' print pass, never meet DBNull.
                        If IsDBNull(Rs1.Fields(Lti).Value) Then
                            If Rs1.Fields(Lti).Type = 202 Then
                                Rs1.Fields(Lti).Value = ""
                            Else
                                Rs1.Fields(Lti).Value = 0
                            End If
                        End If
                    Next

                    Rs1.Update()

                    ' Each width is multiplied by 15 and LENPCNT and held as text in a Text6 box,
                    ' then read back with CDbl. Each FldLenN keeps the largest value seen over all
                    ' records.
                    Text6(1).Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * LENPCNT

                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    Text6(2).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * 15 * LENPCNT

                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)

                    ' Column 3 is reset for every record and never measured, so it ends with zero
                    ' width.
                    FldLen3 = 0
                    ' Builds names MATNME01 to MATNME22; 7 becomes "MATNME07" and 12 becomes
                    ' "MATNME12". The widest description line of any record sets FldLen4.
                    For xxk = 1 To 22
                        If xxk < 10 Then
                            DesVar1 = "MATNME0" & VB.Format(xxk, "#")
                        Else
                            DesVar1 = "MATNME" & VB.Format(xxk, "##")
                        End If

                        If Not IsDBNull(Rs1.Fields(DesVar1).Value) Then
                            Text6(4).Text = g.MeasureString(Rs1.Fields(DesVar1).Value, XFont).Width * 15 * LENPCNT
                        Else
                            Text6(4).Text = 0
                        End If
                        If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    Next xxk
                    BndLin = 0
                    ' The quantity column gets 30 extra units of padding.
                    Text6(5).Text = g.MeasureString(Rs1.Fields("BEODRQ").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString(Rs1.Fields("PUNIT").Value + "[" + Rs1.Fields("SFCTY").Value + Rs1.Fields("FROMFA").Value + "]", XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    Text6(7).Text = g.MeasureString("**#" + VB.Format(Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                    ' The unit cost is rounded to two decimals before it is multiplied. For
                    ' example, SCST 1.234 with BEODRQ 10 adds 12.3 to TAMT.
                    TAMT = TAMT + CDbl(VB.Format(Rs1.Fields("SCST").Value, "######0.00")) * Rs1.Fields("BEODRQ").Value
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    Text6(8).Text = g.MeasureString(VB.Format(Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value, "######0.00"), XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    Text6(9).Text = g.MeasureString(Rs1.Fields("SCSTDLR").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text6(9).Text) > FldLen9 Then FldLen9 = CDbl(Text6(9).Text)
                    Rs1.MoveNext()
                End While
                ' FldLen9 counts twice because the SCSTDLR width sits in front of both the unit
                ' cost and the amount in the layout below.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
                ' DifLen is whatever is left of the 10773-unit line width, less 18, once all
                ' columns are placed.
                DifLen = 10773 - TtlWidth - 18
                If DifLen >= 14 Then
                    ' Splits the spare width into 7 shares, or 6 when any OptNbr option is
                    ' checked, and halves each share for the two sides of a gap. DifLen 700 gives
                    ' Int(700 / 14) = 50, or Int(700 / 12) = 58.
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        EaMLen = Int((DifLen / 7) / 2)
                    Else
                        EaMLen = Int((DifLen / 6) / 2)
                    End If
                    ' Margins under 20 trigger a smaller font, and DifLen = 0 forces another
                    ' measuring pass. For example, DifLen 200 gives 14, so the next pass uses
                    ' 10.5.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5
                        DifLen = 0
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    ' There is too little room even for a margin, so the text is remeasured half a
                    ' point smaller.
                    FONTSZ = FONTSZ - 0.5
                End If

            End While
            ' FldPnt values are x positions of vertical rules and FldChr values are text starts,
            ' each column padded by EaMLen on both sides. With EaMLen 50 and FldLen1 400, FldChr1
            ' is 353 and FldPnt2 is 803.
            FldPnt1 = 300
            FldChr1 = FldPnt1 + 3 + EaMLen
            FldPnt2 = FldChr1 + FldLen1 + EaMLen
            FldChr2 = FldPnt2 + 2 + EaMLen
            ' Column 3 has zero width, so its rule coincides with FldPnt2.
            FldPnt3 = FldPnt2
            FldChr3 = FldPnt3 + 2 + EaMLen
            FldLen3 = 0
            FldPnt4 = FldChr3 + FldLen2 + EaMLen
            FldChr4 = FldPnt4 + 2 + EaMLen
            FldPnt5 = FldChr4 + FldLen4 + EaMLen
            ' Quantity and unit share the cell up to FldPnt6, separated by only 2 units. The next
            ' two cells pair SCSTDLR with the unit cost and with the amount in the same way.
            FldChr5 = FldPnt5 + 2 + EaMLen - 2
            FldChr6 = FldChr5 + FldLen5 + 2
            FldPnt6 = FldChr6 + FldLen6 + EaMLen
            FldChr7 = FldPnt6 + 2 + EaMLen - 2
            FldChr8 = FldChr7 + FldLen9 + 2
            FldPnt7 = FldChr8 + FldLen7 + EaMLen
            FldChr9 = FldPnt7 + 2 + EaMLen - 2
            FldChr10 = FldChr9 + FldLen9 + 2
            FldPnt8 = FldChr10 + FldLen8 + EaMLen

            ' FSTPRT becomes "N" after a confirmed dialog, so later runs skip the prompt; a cancel
            ' marks the run "STOP".
            If FSTPRT = "Y" Then
                AA = PDialog1.ShowDialog()
                If AA <> System.Windows.Forms.DialogResult.OK Then
                    FSTPRT = "STOP"
                Else
                    FSTPRT = "N"
                    ChoPrinter = PDialog1.PrinterSettings.PrinterName
                    ' PrintUIEntry /y makes the chosen printer the Windows default. Quotes are
                    ' stripped so the name fits inside the quoted argument, and the call waits for
                    ' rundll32 to finish. The Printer object created next therefore starts on that
                    ' printer.
                    Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter.Replace("""", "")), AppWinStyle.MinimizedFocus, True)
                    Printer = New PowerPacks.Printing.Compatibility.VB6.Printer
                End If
            End If

            If Not FSTPRT = "STOP" Then

                ' PAGEHIGH is the usable height per page, and every new page restarts at CX 300,
                ' CY 400.
                PAGEHIGH = 13800
                PAGEREST = PAGEHIGH
                CX = 300
                CY = 400
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.DrawStyle = 0
                ' Per-unit quantity totals, cleared before the print pass accumulates them record
                ' by record.
                QtyPc = 0
                QtySet = 0
                QtyUnit = 0
                QtyKit = 0
                QtyDozen = 0
                QtyGross = 0
                QtyPair = 0
                QtyBag = 0
                TMEA = 0
                Rect = 1
                Pag = 1
                xxk = 1
                xxi = xxk
                Rs1.MoveFirst()
                While Not Rs1.EOF
                    ' Units are compared after trimming and are case-sensitive. Anything not
                    ' listed, such as "PCS" or an empty unit, is counted as pieces.
                    If (Trim(Rs1.Fields("PUNIT").Value) = "SET" Or Trim(Rs1.Fields("PUNIT").Value) = "SETS") Then
                        QtySet = QtySet + Rs1.Fields("BEODRQ").Value
                    ElseIf (Trim(Rs1.Fields("PUNIT").Value) = "UNIT" Or Trim(Rs1.Fields("PUNIT").Value) = "UNITS") Then
                        QtyUnit = QtyUnit + Rs1.Fields("BEODRQ").Value
                    ElseIf (Trim(Rs1.Fields("PUNIT").Value) = "KIT" Or Trim(Rs1.Fields("PUNIT").Value) = "KITS") Then
                        QtyKit = QtyKit + Rs1.Fields("BEODRQ").Value
                    ElseIf (Trim(Rs1.Fields("PUNIT").Value) = "DOZEN" Or Trim(Rs1.Fields("PUNIT").Value) = "DZNS" Or Trim(Rs1.Fields("PUNIT").Value) = "DZN") Then
                        QtyDozen = QtyDozen + Rs1.Fields("BEODRQ").Value
                    ElseIf (Trim(Rs1.Fields("PUNIT").Value) = "GROSS" Or Trim(Rs1.Fields("PUNIT").Value) = "GRS" Or Trim(Rs1.Fields("PUNIT").Value) = "GROS") Then
                        QtyGross = QtyGross + Rs1.Fields("BEODRQ").Value
                    ElseIf (Trim(Rs1.Fields("PUNIT").Value) = "BAG" Or Trim(Rs1.Fields("PUNIT").Value) = "BAGS") Then
                        QtyBag = QtyBag + Rs1.Fields("BEODRQ").Value
                    Else
                        QtyPc = QtyPc + Rs1.Fields("BEODRQ").Value
                    End If
                    TMEA = 0
                    TtlLin = 1
                    For Lti = 1 To 22
                        If Lti < 10 Then
                            DesVar1 = "MATNME0" & VB.Format(Lti, "#")
                        Else
                            DesVar1 = "MATNME" & VB.Format(Lti, "##")
                        End If
                        If Lti > 1 Then
                            If Not IsDBNull(Rs1.Fields(DesVar1).Value) AndAlso Trim(Rs1.Fields(DesVar1).Value) <> "" Then
                                TtlLin = TtlLin + 1
                            End If
                        End If
                    Next Lti
                    BndLin = 0
                    TtlLin = TtlLin + BndLin
                    ' On this branch the page title and column header box are drawn and FldKind is
                    ' called with MTIT "1". The record then advances without going through the
                    ' per-line loop below.
                    If Rect = 1 Then
                        Printer.CurrentX = CX
                        Printer.CurrentY = CY
                        If Pag = 1 Then
                            MTIT = "1"
                            EngTitle()
                        Else
                            MTIT = "1"
                            EngTitle()
                        End If
                        Printer.CurrentX = FldPnt1
                        ' The header box top lands 400 below the title position: 300 to the
                        ' current line, then 100 more.
                        Printer.CurrentY = CY + 300
                        LINH = 300
                        CY = Printer.CurrentY + 100
                        Printer.DrawWidth = 4
                        Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                        Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                        Printer.Line(FldPnt1, CY, FldPnt8, CY)
                        Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                        Printer.DrawWidth = 2
                        ' FldPnt3 equals FldPnt2, so these two rules draw on the same spot.
                        Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                        Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)

                        Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                        Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)

                        Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                        Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                        ClmTle()
                        MTIT = "1"
                        FldKind()

                        Printer.DrawWidth = 2
                        Printer.Line(FldPnt1, CY, FldPnt8, CY)

                        Rs1.MoveNext()
                    Else
                        ' xxi carries the current description line number (1 to TtlLin) alongside
                        ' the MTIT "2" call to FldKind.
                        For xxk = 1 To TtlLin
                            xxi = xxk
                            If PAGEREST >= LINH Then
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                CY = Printer.CurrentY
                                LINH = 300
                                MTIT = "2"
                                FldKind()
                            Else
                                ' Not enough height is left, so xxk is stepped back. The For
                                ' loop's Next then retries the same line on the new page after the
                                ' footer and new heading.
                                xxk = xxk - 1
                                xxi = xxk
                                Printer.DrawWidth = 4
                                Printer.FontBold = True
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                CY = CY + 10
                                Printer.CurrentY = CY
                                Printer.FontSize = FONTSZ
                                Printer.FontBold = True
                                ' Right-aligns the page number 300 units inside the right border.
                                Printer.CurrentX = FldPnt8 - g.MeasureString("PAGE   " + VB.Format(Pag, "####"), XFont).Width * 15 - 300
                                Printer.Print("PAGE   " + VB.Format(Pag, "####"))
                                Printer.FontBold = False
                                Printer.DrawWidth = 2

                                Pag = Pag + 1
                                CX = 300
                                CY = 400
                                PAGEREST = PAGEHIGH
                                Printer.NewPage()
                                MTIT = "1"
                                EngTitle()
                                PAGTRN = "Y"
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY + 300
                                LINH = 300
                                CY = Printer.CurrentY + 100
                                Printer.DrawWidth = 4
                                Printer.Line(FldPnt1, CY, FldPnt1, CY + LINH)
                                Printer.Line(FldPnt8, CY, FldPnt8, CY + LINH)
                                Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                Printer.Line(FldPnt1, CY + LINH, FldPnt8, CY + LINH)
                                Printer.DrawWidth = 2
                                Printer.Line(FldPnt2, CY, FldPnt2, CY + LINH)
                                Printer.Line(FldPnt3, CY, FldPnt3, CY + LINH)

                                Printer.Line(FldPnt4, CY, FldPnt4, CY + LINH)
                                Printer.Line(FldPnt5, CY, FldPnt5, CY + LINH)

                                Printer.Line(FldPnt6, CY, FldPnt6, CY + LINH)
                                Printer.Line(FldPnt7, CY, FldPnt7, CY + LINH)
                                ClmTle()
                                ' Moves CY below the repeated header box so the retried line
                                ' prints under it.
                                CY = CY + LINH

                            End If
                        Next

                        Rs1.MoveNext()

                    End If
                End While

                ' Both outcomes return the form to "AM" mode and reload the item list. Only the
                ' normal path closes the table with a bottom rule and sends the job with EndDoc.
                If FSTPRT = "STOP" Then
                    ProSinMdl01.Para2 = "AM"
                    OperMode = "AM"
                    LodrQtItemShow()
                Else
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt8, CY)
                    Printer.EndDoc()
                    MsgBox("印好了 !!!  請按任一鍵 !!!")
                    ProSinMdl01.Para2 = "AM"
                    OperMode = "AM"
                    LodrQtItemShow()
                End If
            Else
                ' The printer dialog was cancelled, so nothing is printed and the form goes
                ' straight back to "AM" mode.
                FSTPRT = "STOP"
                ProSinMdl01.Para2 = "AM"
                OperMode = "AM"
                LodrQtItemShow()
            End If
        End If

    End Sub
End Class
