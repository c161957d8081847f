' Prints a backorder report of order lines, sorted by factory, through the VB6 compatibility
' Printer. A first pass over Rs1 measures the widest text of each column at a trial font size. It
' lowers the font by half a point until the spare width is large enough, then turns that spare
' width into equal gaps that fix every column's x position. A second pass over Rs1 adds up
' remaining quantities by unit, adds remaining amount and measure, and prints each line through
' EngTitle, ClmTle and FldKindNoShipFcty. Those methods share form-level fields with this one,
' such as CY, LINH, PAGEREST, MTIT and XXI. The run ends with a total line, closes the recordset
' connection and returns to EXPALL.
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports System.Drawing.Text
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6


Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing when Rs1 is empty. Otherwise it sets the print form code, selects OptDes0 and
    ''' works through the layout, print-dialog and printing stages in that order.
    ''' </summary>
    Sub NoShipQtyPrtFCTY()
        ExpTableStru.PRTFORM = "ODPRNT"
        OptDes0.Checked = True
        ' All later work depends on at least one record, so an empty recordset skips both the
        ' measuring and the printing.
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            ' Sorting by the FCTY index here and again before printing keeps the measured rows and
            ' the printed rows in the same order.
            Rs1.Index = "FCTY"
            FONTSZ = 11
            ' Seeding DifLen at 0 makes the fitting loop run at least once. It repeats while the
            ' leftover width stays under 15.
            DifLen = 0
            Rs1.MoveFirst()
            While DifLen < 15
                ' Each trial font size starts with fresh column maxima, so widths from a larger
                ' font never survive into a smaller one.
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0 : FldLen9 = 0
                FldChr1 = 0 : FldChr5 = 0 : FldChr7 = 0 : FldChr8 = 0
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' Only sizes strictly between 9 and 11 get a scaled factor. For example, 10.5
                ' gives 10.5/9*1.1 ≈ 1.283, 10 gives ≈ 1.222 and 9.5 gives ≈ 1.161, while 11 and
                ' anything at or below 9 use 1.02.
                If FONTSZ < 11 And FONTSZ > 9 Then
                    LENPCNT = FONTSZ / 9 * 1.1
                Else
                    LENPCNT = 1.02
                End If
                ' TAMT is cleared here and again before printing, so the total only ever comes
                ' from the printing pass.
                TAMT = 0
                ' The currency text is measured below as its own column. It is counted twice in
                ' the total width because NT$ appears before both the cost and the following
                ' column.
                ExpTableStru.MDLR = "NT$"
                Rs1.MoveFirst()
                Dim II As Integer
                While Rs1.EOF = False
                    For II = 0 To Rs1.Fields.Count - 1
                        ' Null fields are written back as an empty string for type 202 and as zero
                        ' for every other type. This lets the measuring and arithmetic below run
                        ' on null data, and it changes the underlying records through Update.
                        If IsDBNull(Rs1.Fields(II).Value) = True Then
                            If Rs1.Fields(II).Type = 202 Then Rs1.Fields(II).Value = "" Else Rs1.Fields(II).Value = 0
                            Rs1.Update()
                        End If
                    Next
                    '------------------------------------------
                    Text61.Text = g.MeasureString(Rs1.Fields("ITMREC").Value & ".", XFont).Width * 15 * LENPCNT
                    ' Each measurement goes through a form textbox as text and comes back with
                    ' CDbl. The width in MeasureString units is multiplied by 15 and by LENPCNT,
                    ' and only the largest value per column is kept.
                    If CDbl(Text61.Text) > FldLen1 Then FldLen1 = CDbl(Text61.Text)
                    ' The OptNbr options decide which number fields are measured. OptNbr10
                    ' measures none, options 0 to 4 measure one field into FldLen2, and options 5
                    ' to 9 add a second field into FldLen3.
                    If OptNbr10.Checked = True Then
                        FldLen2 = 0 : FldLen3 = 0
                    End If
                    '------------------------------------------
                    If OptNbr0.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    '------------------------------------------
                    If OptNbr1.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    '------------------------------------------
                    If OptNbr2.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    '------------------------------------------
                    If OptNbr3.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    '------------------------------------------
                    If OptNbr4.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        FldLen3 = 0
                    End If
                    '------------------------------------------
                    If OptNbr5.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("OURNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    '------------------------------------------
                    If OptNbr6.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    '------------------------------------------
                    If OptNbr7.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    '------------------------------------------
                    If OptNbr8.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("PINBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    '------------------------------------------
                    If OptNbr9.Checked = True Then
                        Text62.Text = g.MeasureString(Rs1.Fields("NBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text62.Text) > FldLen2 Then FldLen2 = CDbl(Text62.Text)
                        Text63.Text = g.MeasureString(Rs1.Fields("FCTYNBR").Value, XFont).Width * 15 * LENPCNT
                        If CDbl(Text63.Text) > FldLen3 Then FldLen3 = CDbl(Text63.Text)
                    End If
                    '------------------------------------------
                    For I As Integer = 1 To 10
                        ' Format with "##" produces "1" to "10", so the loop reads fields DES1
                        ' through DES10. The widest of them sets FldLen4, and null fields count as
                        ' zero width.
                        DESVAR1 = "DES" & Format(CInt(I), "##")
                        If IsDBNull(Rs1.Fields(DESVAR1).Value) = False Then
                            Text64.Text = g.MeasureString(Rs1.Fields(DESVAR1).Value, XFont).Width * 15 * LENPCNT
                        Else
                            Text64.Text = 0
                        End If
                        If CDbl(Text64.Text) > FldLen4 Then FldLen4 = CDbl(Text64.Text)
                    Next
                    BndLin = 0
                    '------------------------------------------
                    Text65.Text = g.MeasureString(Rs1.Fields("QTY").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text65.Text) > FldLen5 Then FldLen5 = CDbl(Text65.Text)
                    Text66.Text = g.MeasureString(Rs1.Fields("UNIT").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text66.Text) > FldLen6 Then FldLen6 = CDbl(Text66.Text)
                    Text67.Text = g.MeasureString(Rs1.Fields("CST").Value, XFont).Width * 15 * LENPCNT + 30
                    If CDbl(Text67.Text) > FldLen7 Then FldLen7 = CDbl(Text67.Text)
                    Text68.Text = g.MeasureString(Rs1.Fields("FCTY").Value, XFont).Width * 15 * LENPCNT
                    If CDbl(Text68.Text) > FldLen8 Then FldLen8 = CDbl(Text68.Text)
                    Text69.Text = g.MeasureString(ExpTableStru.MDLR, XFont).Width * 15 * LENPCNT
                    If CDbl(Text69.Text) > FldLen9 Then FldLen9 = CDbl(Text69.Text)

                    Rs1.MoveNext()
                End While
                ' FldLen9 is doubled because the currency prefix column is drawn twice in the
                ' layout below.
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8 + FldLen9 * 2
                ' For example, a total width of 9000 gives DifLen = 10800 - 27 - 9000 - 18 = 1755.
                DifLen = (10800 - 27 - TtlWidth) - 18
                If DifLen >= 14 Then
                    ' When none of OptNbr10 or 0 to 3 is checked, the spare width is split into 7
                    ' gaps each side (1755/14 gives EaMLen 125). Otherwise it is split into 6
                    ' (1755/12 gives 146).
                    If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                        EaMLen = Int(DifLen / 7 / 2)
                    Else
                        EaMLen = Int(DifLen / 6 / 2)
                    End If
                    ' A gap under 20 lowers the font by half a point. Whether the loop measures
                    ' again then depends on DifLen still being under 15.
                    If EaMLen < 20 Then FONTSZ = FONTSZ - 0.5 Else EaMLen = EaMLen
                Else
                    FONTSZ = FONTSZ - 0.5
                End If
            End While
            ' Column positions build from left to right starting at 300. FldPnt values are
            ' grid-line x positions and FldChr values are text start positions, each separated by
            ' EaMLen gaps. With EaMLen 125 and FldLen1 400, FldChr1 is 428 and FldPnt2 is 953.
            FldPnt1 = 300
            FldChr1 = (FldPnt1 + 3) + EaMLen
            FldPnt2 = (FldChr1 + FldLen1) + EaMLen
            FldChr2 = (FldPnt2 + 2) + EaMLen
            If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
                FldPnt3 = (FldChr2 + FldLen2) + EaMLen
                FldChr3 = (FldPnt3 + 2) + EaMLen
                FldPnt4 = (FldChr3 + FldLen3) + EaMLen
            Else
                ' With at most one number column, the third grid line sits on the second (FldPnt3
                ' = FldPnt2), giving it zero width. The single number then spans up to FldPnt4
                ' using FldLen2.
                FldPnt3 = FldPnt2
                FldChr3 = (FldPnt3 + 2) + EaMLen
                FldLen3 = 0
                FldPnt4 = (FldChr3 + FldLen2) + EaMLen
            End If
            FldChr4 = (FldPnt4 + 2) + EaMLen
            FldPnt5 = (FldChr4 + FldLen4) + EaMLen
            ' Quantity and unit share one cell between FldPnt5 and FldPnt6: unit text starts just
            ' after the widest quantity. Each currency prefix likewise sits 2 units before the
            ' value that follows it.
            FldChr5 = (FldPnt5 + 2) + EaMLen - 2
            FldChr6 = (FldChr5 + FldLen5) + 2
            FldPnt6 = (FldChr6 + FldLen6) + EaMLen
            FldChr7 = (FldPnt6 + 2) + EaMLen - 2
            FldChr8 = (FldChr7 + FldLen9) + 2
            FldPnt7 = (FldChr8 + FldLen7) + EaMLen
            FldChr9 = (FldPnt7 + 2) + EaMLen - 2
            FldChr10 = (FldChr9 + FldLen9) + 2
            FldPnt8 = (FldChr10 + FldLen8) + EaMLen
            ' The print dialog appears only when FSTPRT is "Y". A result other than 1
            ' (DialogResult.OK) marks the run "STOP", and confirming sets FSTPRT to "N" so later
            ' runs skip the dialog.
            If FSTPRT = "Y" Then
                AA = PDialog1.ShowDialog()
                If AA <> 1 Then
                    FSTPRT = "STOP"
                Else
                    FSTPRT = "N"
                    ChoPrinter = PDialog1.PrinterSettings.PrinterName
                    ' This makes the chosen printer the Windows default before a new Printer is
                    ' created. The Printer object starts on the system default printer, so Shell
                    ' waits for rundll32 to finish.
                    Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                    Printer = New Printer
                End If
            End If
            ' Printing starts at y = 400 with a page budget of 13800 in PAGEREST. All unit totals
            ' and the amount and measure sums start from zero.
            If FSTPRT <> "STOP" Then
                PAGEHIGH = 13800
                PAGEREST = PAGEHIGH
                CX = 300
                CY = 400
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.DrawStyle = 0
                ExpTableStru.QtyPc = 0 : ExpTableStru.QtySet = 0 : ExpTableStru.QtyUnit = 0 : ExpTableStru.QtyKit = 0 : ExpTableStru.QtyDozen = 0 : ExpTableStru.QtyGross = 0 : ExpTableStru.QtyPair = 0 : ExpTableStru.QtyBag = 0
                TMEA = 0 : TAMT = 0
                ' Rect and Pag both start at 1. When Rect is 1, a record is printed together with
                ' the page title and column header.
                Rect = 1 : Pag = 1
                Dim KKK As Integer = 1
                '---------------------------------------
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.MoveFirst()
                While Rs1.EOF = False
                    ' With OptBnd1 checked, only lines whose QTY exceeds TSHQTY are printed and
                    ' added up. Otherwise every line is, using QTY - TSHQTY even when that is zero
                    ' or negative.
                    If OptBnd1.Checked = True Then
                        If Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value > 0 Then QtyAll0 = "N" Else QtyAll0 = "Y"
                    Else
                        QtyAll0 = "N"
                    End If
                    If QtyAll0 = "N" Then
                        ' The trimmed UNIT text picks the bucket for the remaining quantity.
                        ' SET/SETS, UNIT/UNITS, KIT/KITS, DOZEN/DZNS/DZN, GROSS/GRS/GROS and
                        ' BAG/BAGS have their own totals. Any other unit, including an empty one,
                        ' falls into QtyPc. QtyPair is reset above but never added to here.
                        If Trim(Rs1.Fields("UNIT").Value) = "SET" Or Trim(Rs1.Fields("UNIT").Value) = "SETS" Then
                            ExpTableStru.QtySet = ExpTableStru.QtySet + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                        Else
                            If Trim(Rs1.Fields("UNIT").Value) = "UNIT" Or Trim(Rs1.Fields("UNIT").Value) = "UNITS" Then
                                ExpTableStru.QtyUnit = ExpTableStru.QtyUnit + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                            Else
                                If Trim(Rs1.Fields("UNIT").Value) = "KIT" Or Trim(Rs1.Fields("UNIT").Value) = "KITS" Then
                                    ExpTableStru.QtyKit = ExpTableStru.QtyKit + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                                Else
                                    If Trim(Rs1.Fields("UNIT").Value) = "DOZEN" Or Trim(Rs1.Fields("UNIT").Value) = "DZNS" Or Trim(Rs1.Fields("UNIT").Value) = "DZN" Then
                                        ExpTableStru.QtyDozen = ExpTableStru.QtyDozen + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                                    Else
                                        If Trim(Rs1.Fields("UNIT").Value) = "GROSS" Or Trim(Rs1.Fields("UNIT").Value) = "GRS" Or Trim(Rs1.Fields("UNIT").Value) = "GROS" Then
                                            ExpTableStru.QtyGross = ExpTableStru.QtyGross + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                                        Else
                                            If Trim(Rs1.Fields("UNIT").Value) = "BAG" Or Trim(Rs1.Fields("UNIT").Value) = "BAGS" Then ExpTableStru.QtyBag = ExpTableStru.QtyBag + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value Else ExpTableStru.QtyPc = ExpTableStru.QtyPc + Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        ' Remaining quantity times MEA and times CST build the measure total and
                        ' the amount total. For example, QTY 100 with TSHQTY 40 and CST 2.5 adds
                        ' 150 to TAMT.
                        TMEA = TMEA + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("MEA").Value
                        TAMT = TAMT + (Rs1.Fields("QTY").Value - Rs1.Fields("TSHQTY").Value) * Rs1.Fields("CST").Value
                        '--------------------------------
                        TtlLin = 1
                        For I As Integer = 1 To 10
                            If OptDes1.Checked = True Then
                                DESVAR1 = "DESP" & Format(CInt(I), "##")
                            Else
                                DESVAR1 = "DES" & Format(CInt(I), "##")
                            End If
                            If I > 1 Then
                                If IsDBNull(Rs1.Fields(DESVAR1).Value) = False And Trim(Rs1.Fields(DESVAR1).Value) <> "" Then TtlLin = TtlLin + 1
                            End If
                        Next
                        BndLin = 0
                        TtlLin = TtlLin + BndLin
                        If Rect = 1 Then
                            Printer.CurrentX = CX
                            Printer.CurrentY = CY
                            ' Both branches set MTIT to "3" before EngTitle draws the title.
                            If Pag = 1 Then MTIT = "3" : EngTitle() Else MTIT = "3" : EngTitle()
                            '-------------------------------------------------------------------print the grid start from here
                            Printer.CurrentX = FldPnt1
                            ' The column header row starts 300 below the title, and CY moves 100
                            ' further down to the header cell's top edge.
                            Printer.CurrentY = CY + 300
                            LINH = 300
                            CY = Printer.CurrentY + 100
                            '-------------------------------------------------------------------
                            Printer.DrawWidth = 4 'draw the row line between every item
                            ' The header cell's outer frame uses width 4 and the inner column
                            ' dividers use width 2, all spanning one LINH of height.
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

                            '-------------------------------------------------------------------
                            Call ClmTle()
                            ' With MTIT "1" and XXI 1, FldKindNoShipFcty prints the record's first
                            ' row. The line drawn after it closes that row at the CY it leaves
                            ' behind.
                            MTIT = "1"
                            KKK = 1
                            XXI = KKK
                            FldKindNoShipFcty()
                            Printer.DrawWidth = 2
                            Printer.Line(FldPnt1, CY, FldPnt8, CY)
                            '-------------------------------------------------------------------
                            Rs1.MoveNext()
                        Else
                            ' Each of the record's TtlLin rows either prints with MTIT "2" when
                            ' PAGEREST still holds a row of LINH, or triggers a page break.
                            Dim II As Integer = CInt(TtlLin)
                            For KKK = 1 To II
                                XXI = KKK
                                ' XXI tells FldKindNoShipFcty which description row of the record
                                ' to print.
                                If PAGEREST >= LINH Then
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    CY = Printer.CurrentY
                                    LINH = 280
                                    MTIT = "2" : Call FldKindNoShipFcty()
                                Else
                                    ' Decrementing KKK makes the For loop's Next repeat the same
                                    ' row, so the row that did not fit is printed first on the new
                                    ' page.
                                    KKK = KKK - 1 : XXI = KKK
                                    ' A page break draws a thick bottom border, then prints a bold
                                    ' "PAGE n" label right-aligned 300 units inside FldPnt8,
                                    ' measured with the same scale factor of 15.
                                    Printer.DrawWidth = 4
                                    Printer.FontBold = True
                                    Printer.Line(FldPnt1, CY, FldPnt8, CY)
                                    CY = CY + 10
                                    Printer.CurrentY = CY
                                    Printer.FontSize = FONTSZ
                                    Printer.FontBold = True
                                    Printer.CurrentX = FldPnt8 - (g.MeasureString("PAGE   " & Format(Pag, "####"), XFont).Width * 15) - 300
                                    Printer.Print("PAGE   " & Format(Pag, "####"))
                                    Printer.FontBold = False
                                    Printer.DrawWidth = 2
                                    Pag = Pag + 1
                                    ' The new page resets the cursor to 300, 400 and PAGEREST to
                                    ' the full height before the title and header are redrawn.
                                    ' PAGTRN "Y" records that a page turn happened.
                                    CX = 300 : CY = 400 : PAGEREST = PAGEHIGH
                                    Printer.NewPage()
                                    MTIT = "1" : EngTitle()
                                    PAGTRN = "Y"
                                    '-------------------------------------------------------------------print the grid start from here
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY + 300
                                    LINH = 300
                                    CY = Printer.CurrentY + 100 'move the cursor on paper to start to print product area
                                    '-------------------------------------------------------------------
                                    Printer.DrawWidth = 4 'draw the row line between every item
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

                                    '-------------------------------------------------------------------
                                    Call ClmTle()
                                    ' CY moves below the redrawn header cell so the retried row
                                    ' starts beneath it.
                                    CY = CY + LINH
                                End If
                            Next
                            '-------------------------------------------------------------------print the grid from above to here
                            Rs1.MoveNext()
                        End If
                    Else
                        ' Lines filtered out by OptBnd1 are only skipped. They add to no totals
                        ' and print nothing.
                        Rs1.MoveNext()
                    End If
                End While
                '-------------------------------------
                If FSTPRT = "STOP" Then
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                Else
                    Printer.DrawWidth = 4 'draw the row line between every item
                    ' A thick line closes the last printed row. The total is placed 1.5 row
                    ' heights below it, for example 420 when LINH is 280, starting at the third
                    ' column line.
                    Printer.Line(FldPnt1, CY, FldPnt8, CY)
                    CY = CY + (LINH * 1.5)
                    Printer.CurrentX = FldPnt3
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 12
                    Printer.FontUnderline = True
                    ' TAMT, the sum of remaining quantity times cost, is printed with thousands
                    ' separators and two decimals after the label.
                    Printer.Print("未出貨金額: NT$" & Format(TAMT, "##,###,##0.00"))
                    Printer.FontUnderline = False
                    ' EndDoc sends the finished job to the printer before the completion message,
                    ' and the recordset connection closes only afterwards.
                    Printer.EndDoc()
                    MsgBox("印好了 !!!  請按任一鍵 !!!")
                    CloseRsConn()
                    Me.Close()
                    EXPALL.Show()
                End If
            Else
                ' Cancelling the print dialog leads here: FSTPRT stays "STOP", nothing is sent to
                ' the printer, and the form closes back to EXPALL.
                FSTPRT = "STOP"
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
            End If
        End If
    End Sub
End Class
