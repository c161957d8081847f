' Prints a list of the quantities still unshipped for the rows in Rs1, making two passes over the
' same recordset. The first pass measures every column's text with g and XFont. It starts at 11
' points and lowers the font until the summed column widths leave enough spare width, then turns
' the widths and the margin EaMLen into rule positions FldPnt1..FldPnt8 and text positions
' FldChr1..FldChr10. The second pass walks the rows again, totals the remaining quantity per unit
' and the remaining amount, and calls FldKindNoShip once per printed line with MTIT, xxi and CY
' set beforehand, breaking pages when PAGEREST is short of a line height. EngTitle and ClmTle are
' called for the title and column headings, and at the end the recordset connection is closed,
' this form closes and EXPALL is shown again.
Imports System.Data.OleDb
Imports ADODB
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    Public Sub NoShipQtyPrt()
        ' Forcing OptDes1 makes both passes read the DESP-prefixed description fields rather than
        ' the DES ones, whatever the user had chosen.
        OptDes1.Checked = True
        ' Nothing happens unless RecordCount is above zero: an empty recordset, or the -1 ADO
        ' reports when the count is unknown, prints nothing and leaves this form open.
        If Rs1.RecordCount > 0 Then
            ' Requery reloads the rows before measuring, and the ITMREC index then orders them for
            ' both passes.
            Call Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' The fit search starts at 11 points with DifLen 0 so the Do loop below runs at least
            ' once.
            FONTSZ = 11
            DifLen = 0
            Rs1.MoveFirst()
            Dim i, b As Integer
            ' Each pass of this loop re-measures every row at the current FONTSZ with all FldLen
            ' maxima reset. It ends once DifLen, the width left over after all columns, reaches
            ' 15; until then FONTSZ is lowered by 0.5 and measuring starts again from the first
            ' row.
            Do While DifLen < 15
                Rs1.MoveFirst()
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0
                FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' LENPCNT widens every measurement a little. Strictly between 9 and 11 points it
                ' grows with the size, e.g. 10.5 gives 10.5 / 9 * 1.1 ≈ 1.283 and 9.5 gives about
                ' 1.161; at 11, or at 9 and below, it is 1.02.
                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = (FONTSZ / 9) * 1.1
                Else
                    LENPCNT = 1.02
                End If
                ' MDLR is the same on every row, so FldLen9 measures one string; it is counted
                ' twice in TtlWidth because the layout places it before two columns.
                MDLR = MQDLR
                While Not Rs1.EOF
                    For b = 0 To Rs1.Fields.Count - 1
                        ' DBNull values are replaced in the recordset itself and saved with
                        ' Update: type 202 is ADO's adVarWChar, so text fields get an empty string
                        ' and every other type gets 0. The MeasureString calls, the Trim calls and
                        ' the QTY, QUP and TSHQTY arithmetic later on rely on no DBNull being
                        ' left.
                        If IsDBNull(Rs1.Fields(b).Value) Then
                            If Rs1.Fields(b).Type = 202 Then
                                Rs1.Fields(b).Value = ""
                            Else
                                Rs1.Fields(b).Value = 0
                            End If
                            Rs1.Update()
                        End If
                    Next
                    ' Each column width is the widest value over all rows: the MeasureString width
                    ' is scaled by 15 and by LENPCNT, held in Text61 as text, read back with CDbl
                    ' and kept in FldLen1 when larger. ITMREC is measured with a trailing period.
                    Text61.Text = (g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15) * LENPCNT
                    If CDbl(Text61.Text) > FldLen1 Then
                        FldLen1 = CDbl(Text61.Text)
                    End If
                    ' The OptNbr choices decide the reference-number columns: OptNbr10 has none,
                    ' OptNbr0 to OptNbr4 fill only FldLen2 and zero FldLen3, and OptNbr5 to
                    ' OptNbr9 fill FldLen2 and FldLen3 from two different fields.
                    If OptNbr10.Checked Then
                        FldLen2 = 0 : FldLen3 = 0
                    End If
                    If OptNbr0.Checked Then '客戶訂單
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr1.Checked Then '我司訂單
                        Text62.Text = (g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr2.Checked Then '工廠訂單
                        Text62.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr3.Checked Then
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr4.Checked Then '貨號
                        Text62.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        FldLen3 = 0
                    End If
                    If OptNbr5.Checked Then '客戶訂單 / 我司訂單
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = (g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr6.Checked Then '客戶訂單 / 工廠訂單
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr7.Checked Then '客戶訂單 / 貨號
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr8.Checked Then '客戶訂單 / 客戶貨號
                        Text62.Text = (g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    If OptNbr9.Checked Then '貨號 / 工廠訂單
                        Text62.Text = (g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then
                            FldLen2 = CDbl(Text62.Text)
                        End If
                        Text63.Text = (g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15) * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then
                            FldLen3 = CDbl(Text63.Text)
                        End If
                    End If
                    ' Only the widest of the ten description fields counts for FldLen4, since they
                    ' all share one column. Format(i, "##") adds no leading zero, so the names run
                    ' DESP1 to DESP10.
                    For i = 1 To 10
                        If OptDes1.Checked Then
                            DESVAR1 = "DESP" & Format(i, "##")
                        Else
                            DESVAR1 = "DES" & Format(i, "##")
                        End If
                        If Not IsDBNull(Rs1.Fields(DESVAR1).Value) Then
                            Text64.Text = (g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15) * LENPCNT
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then
                            FldLen4 = CDbl(Text64.Text)
                        End If
                    Next
                    BndLin = 0
                    ' QTY and QUP get 30 extra on top of their measured width. The amount column
                    ' measures QTY * QUP formatted with two decimals, e.g. QTY 12 and QUP 3.5
                    ' measure the text 42.00.
                    Text65.Text = ((g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15) * LENPCNT) + 30
                    If CDbl(Text65.Text) > FldLen5 Then
                        FldLen5 = CDbl(Text65.Text)
                    End If
                    Text66.Text = (g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15) * LENPCNT
                    If CDbl(Text66.Text) > FldLen6 Then
                        FldLen6 = CDbl(Text66.Text)
                    End If
                    Text67.Text = ((g.MeasureString(Rs1.Fields("QUP").Value, XFont).Width * 15) * LENPCNT) + 30
                    If CDbl(Text67.Text) > FldLen7 Then
                        FldLen7 = CDbl(Text67.Text)
                    End If
                    Text68.Text = (g.MeasureString(Format(Rs1.Fields("QTY").Value * Rs1.Fields("QUP").Value, "######0.00"), XFont).Width * 15) * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then
                        FldLen8 = CDbl(Text68.Text)
                    End If
                    Text69.Text = (g.MeasureString(MDLR, XFont).Width * 15) * LENPCNT
                    If CDbl(Text69.Text) > FldLen9 Then
                        FldLen9 = CDbl(Text69.Text)
                    End If
                    Rs1.MoveNext()
                End While
                ' Example: widths summing to 9000 give DifLen = 10773 - 9000 - 18 = 1755, enough
                ' to end the loop; a sum of 10750 gives 5, so the font is lowered and measuring
                ' repeats.
                TtlWidth = (FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + (FldLen9 * 2))
                DifLen = (10773 - TtlWidth) - 18
                If DifLen >= 14 Then
                    If Not (OptNbr10.Checked Or OptNbr0.Checked Or OptNbr1.Checked Or OptNbr2.Checked Or OptNbr3.Checked Or OptNbr4.Checked) Then
                        ' EaMLen is half of each gap's share, one margin on each side of a rule:
                        ' 1755 over 7 gaps gives Int(1755 / 7 / 2) = 125. OptNbr10 and OptNbr0 to
                        ' OptNbr4 use 6 gaps; every other choice uses 7.
                        EaMLen = Int((DifLen / 7) / 2)
                    Else
                        EaMLen = Int((DifLen / 6) / 2)
                    End If
                    ' Even with DifLen large enough, a margin under 20 lowers FONTSZ once more,
                    ' but the Do condition tests only DifLen, so a DifLen of 15 or more still ends
                    ' the loop after this pass.
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    FONTSZ = FONTSZ - 0.5
                End If
            Loop
            ' Layout runs left to right from 300: each FldPnt is a vertical rule and each FldChr a
            ' text start, with EaMLen on both sides of a rule. With EaMLen 125 and FldLen1 600,
            ' FldChr1 = 428, FldPnt2 = 1153 and FldChr2 = 1280.
            FldPnt1 = 300 'LEFT
            FldChr1 = FldPnt1 + 3 + EaMLen
            FldPnt2 = FldChr1 + FldLen1 + EaMLen
            FldChr2 = FldPnt2 + 2 + EaMLen
            ' With two number columns, FldPnt3 is a rule between them. With one or none, FldPnt3
            ' sits on FldPnt2, FldChr3 works out equal to FldChr2, and FldPnt4 follows FldLen2, so
            ' the two rules coincide and FldLen3 is cleared.
            If Not (OptNbr10.Checked Or OptNbr0.Checked Or OptNbr1.Checked Or OptNbr2.Checked Or OptNbr3.Checked Or OptNbr4.Checked) Then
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
            ' The cell from FldPnt5 to FldPnt6 is sized from the QTY width FldLen5 and the UNIT
            ' width FldLen6 with only 2 between them. The next two cells are sized from FldLen9
            ' plus FldLen7 and from FldLen9 plus FldLen8, matching the double count of FldLen9 in
            ' TtlWidth, and FldPnt8 is the right border.
            FldChr5 = FldPnt5 + 2 + EaMLen - 2
            FldChr6 = FldChr5 + FldLen5 + 2
            FldPnt6 = FldChr6 + FldLen6 + EaMLen
            FldChr7 = FldPnt6 + 2 + EaMLen - 2 ' 第六欄-RIGHT
            FldChr8 = FldChr7 + FldLen9 + 2 '第七欄LEFT
            FldPnt7 = FldChr8 + FldLen7 + EaMLen
            FldChr9 = FldPnt7 + 2 + EaMLen - 2
            FldChr10 = FldChr9 + FldLen9 + 2 ' 第八欄
            FldPnt8 = FldChr10 + FldLen8 + EaMLen
            ' FSTPRT "Y" asks for a printer only on the first call; any dialog result other than
            ' OK, whose DialogResult value is 1, sets STOP so nothing prints.
            If FSTPRT = "Y" Then
                AA = PDialog1.ShowDialog
                If AA <> 1 Then
                    FSTPRT = "STOP"
                Else
                    FSTPRT = "N"
                    ChoPrinter = PDialog1.PrinterSettings.PrinterName
                    ' printui /y makes the chosen printer the Windows default, which is where the
                    ' VB6-compatible Printer created next sends its output; Shell waits for it to finish.
                    Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                    Printer = New Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6.Printer
                End If
            End If
            If FSTPRT <> "STOP" Then
                ' Second-pass state: PAGEREST starts at the full PAGEHIGH, CY at 400, and the unit
                ' totals, TMEA, TAMT, Rect and Pag are reset so a repeated call starts from zero.
                PAGEHIGH = 13800 : PAGEREST = PAGEHIGH
                CX = 300 : CY = 400
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.DrawStyle = 0
                QtyPc = 0 : QtySet = 0 : QtyUnit = 0 : QtyKit = 0 : QtyDozen = 0 : QtyGross = 0 : QtyPair = 0 : QtyBag = 0
                TMEA = 0 : TAMT = 0 : Rect = 1 : Pag = 1
                i = 1
                Rs1.MoveFirst()
                While Not Rs1.EOF
                    ' With OptBnd1 checked, rows whose QTY minus TSHQTY is zero or less are
                    ' skipped, so only lines with something left to ship print; otherwise every
                    ' row prints.
                    If OptBnd1.Checked = True Then
                        If (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) > 0 Then
                            QtyAll0 = "N"
                        Else
                            QtyAll0 = "Y"
                        End If
                    Else
                        QtyAll0 = "N"
                    End If
                    If QtyAll0 = "N" Then
                        ' The remaining quantity is totalled by the trimmed UNIT text: SET/SETS,
                        ' UNIT/UNITS, KIT/KITS, DOZEN/DZNS/DZN, GROSS/GRS/GROS and BAG/BAGS each
                        ' have a total, and any other unit goes into QtyPc.
                        If Trim(Rs1.Fields("UNIT").Value) = "SET" Or Trim(Rs1.Fields("UNIT").Value) = "SETS" Then
                            QtySet = QtySet + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        ElseIf Trim(Rs1.Fields("UNIT").Value) = "UNIT" Or Trim(Rs1.Fields("UNIT").Value) = "UNITS" Then
                            QtyUnit = QtyUnit + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        ElseIf Trim(Rs1.Fields("UNIT").Value) = "KIT" Or Trim(Rs1.Fields("UNIT").Value) = "KITS" Then
                            QtyKit = QtyKit + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        ElseIf Trim(Rs1.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs1.Fields("UNIT").Value) = "DZNS" Or Trim(Rs1.Fields("UNIT").Value) = "DZN" Then
                            QtyDozen = QtyDozen + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        ElseIf Trim(Rs1.Fields("UNIT").Value) = "GROSS" Or Trim(Rs1.Fields("UNIT").Value) = "GRS" Or Trim(Rs1.Fields("UNIT").Value) = "GROS" Then
                            QtyGross = QtyGross + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        ElseIf Trim(Rs1.Fields("UNIT").Value) = "BAG" Or Trim(Rs1.Fields("UNIT").Value) = "BAGS" Then
                            QtyBag = QtyBag + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        Else
                            QtyPc = QtyPc + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value)
                        End If
                        ' Totals use the remaining quantity, not QTY: QTY 100 with TSHQTY 40 and
                        ' QUP 2.5 adds 60 * 2.5 = 150 to TAMT, and TMEA adds the same 60 times
                        ' MEA.
                        TMEA = TMEA + ((Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("MEA").Value)
                        TAMT = TAMT + ((Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("QUP").Value)
                        ' TtlLin is the number of lines this row needs: one always, plus one per
                        ' non-empty description field from the second to the tenth, so with DESP2
                        ' and DESP3 filled it is 3.
                        TtlLin = 1
                        For b = 1 To 10
                            If OptDes1.Checked Then
                                DESVAR1 = "DESP" & Format(b, "##")
                            Else
                                DESVAR1 = "DES" & Format(b, "##")
                            End If
                            If b > 1 Then
                                ' And evaluates both sides, so Trim here relies on the first pass
                                ' having already replaced every DBNull.
                                If Not IsDBNull(Rs1.Fields(DESVAR1).Value) And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then
                                    TtlLin = TtlLin + 1
                                End If
                            End If
                        Next
                        BndLin = 0
                        TtlLin = TtlLin + BndLin
                        If Rect = 1 Then
                            Printer.CurrentX = CX : Printer.CurrentY = CY
                            If Pag = 1 Then
                                MTIT = "3"
                                EngTitle()
                            Else
                                MTIT = "3"
                                EngTitle()
                            End If
                            Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 300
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
                            Call ClmTle()
                            MTIT = "1"
                            i = 1
                            xxi = i
                            Call FldKindNoShip()
                            Printer.DrawWidth = 2
                            Printer.Line(FldPnt1, CY, FldPnt8, CY)
                            Rs1.MoveNext()
                        Else
                            ' Otherwise each of the row's TtlLin lines prints with MTIT "2" and
                            ' LINH 280 while PAGEREST still holds at least a line height.
                            For i = 1 To TtlLin
                                xxi = i
                                If PAGEREST >= LINH Then
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY
                                    CY = Printer.CurrentY
                                    LINH = 280
                                    MTIT = "2"
                                    Call FldKindNoShip()
                                Else
                                    ' When the page is full, i is stepped back so the same line is
                                    ' tried again on the next page. The page is closed with a
                                    ' thick rule and a bold PAGE number right-aligned 300 inside
                                    ' FldPnt8; NewPage follows, CY returns to 400, PAGEREST to
                                    ' PAGEHIGH, and the title and header box are redrawn before CY
                                    ' moves below the header.
                                    i = i - 1
                                    Printer.DrawWidth = 4 : Printer.FontBold = True
                                    Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                    CY = CY + 10
                                    Printer.CurrentY = CY
                                    Printer.FontSize = FONTSZ : Printer.FontBold = True
                                    ' The page text is measured with XFont, the font the fit loop
                                    ' settled on, and scaled by 15 in the same way as the column
                                    ' widths.
                                    Printer.CurrentX = FldPnt8 - (g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15) - 300
                                    Printer.Print("PAGE   " & Format(Pag, "####"))
                                    Printer.FontBold = False
                                    Printer.DrawWidth = 2
                                    Pag = Pag + 1
                                    CX = 300 : CY = 400
                                    PAGEREST = PAGEHIGH
                                    Printer.NewPage()
                                    MTIT = "1"
                                    EngTitle() 'MAIN_TITLE
                                    PAGTRN = "Y"
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY + 300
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
                                    Call ClmTle()
                                    CY = CY + LINH
                                End If
                            Next
                            Rs1.MoveNext()
                        End If
                    Else
                        Rs1.MoveNext()
                    End If
                End While
                If FSTPRT = "STOP" Then
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Visible = True : EXPALL.Show()
                Else
                    ' After the last row a thick rule closes the table, and the total goes 1.5
                    ' line heights lower, e.g. 420 lower with LINH 280, starting at FldPnt3 in
                    ' 12-point underlined type; TAMT 1234567.5 prints as 1,234,567.50 after MDLR.
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt8, CY)
                    CY = CY + (LINH * 1.5)
                    Printer.CurrentX = FldPnt3 : Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 12
                    Printer.FontUnderline = True
                    Printer.Print("TOTAL NO SHIP AMOUNT: " & MDLR & Format(TAMT, "##,###,##0.00"))
                    Printer.FontUnderline = False
                    ' EndDoc sends the job to the printer before the message box appears and
                    ' before the recordset connection and the form are closed.
                    Printer.EndDoc()
                    MsgBox("印好了 !!!  請按任一鍵 !!!")
                    Call CloseRsConn()
                    Me.Close()
                    EXPALL.Visible = True : EXPALL.Show()
                End If
            Else
                ' Reached when the printer dialog was cancelled or FSTPRT was already STOP:
                ' nothing prints, the recordset connection is closed and control returns to
                ' EXPALL.
                FSTPRT = "STOP"
                Call CloseRsConn()
                Me.Close()
                EXPALL.Visible = True : EXPALL.Show()
            End If
        End If
    End Sub
End Class
