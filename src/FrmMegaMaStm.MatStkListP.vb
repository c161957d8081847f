' Prints the material stock list from the recordset Rs1 on the VB6-compatible Printer. A first
' pass over every record measures eight columns at a trial font size and lowers the size in
' half-point steps until the widest values fit the page width. The leftover width becomes padding
' that fixes the column borders FldPnt1 to FldPnt9 and the text starts FldChr1 to FldChr8. A
' second pass filters the records, draws a title and column headings on each new page, and hands
' each row to MAodrFldKind, breaking to a new page when PAGEREST runs out. The printer dialog
' appears only while FSTPRT is "Y", and both finishing and cancelling close the form and show
' CMBALL.
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6

Partial Public Class FrmMegaMaStm
    Inherits System.Windows.Forms.Form

    Public Sub MatStkListP()
        PRTFORM = "ODPRNT"
        Me.Text = "物料庫存[印表]"
        ' With no records, or a count that ADO reports as -1, nothing is measured or printed and
        ' the form stays open with its new caption.
        If Rs1.RecordCount > 0 Then
            Rs1.Requery()
            Rs1.Index = "MATNBR"
            FONTSZ = 11 : DifLen = 0
            Rs1.MoveFirst()
            ' DifLen starts at 0, so at least one measuring pass always runs; the loop ends once
            ' the slack left beside the widest column values reaches 15.
            While DifLen < 15
                FldLen1 = 0 : FldLen2 = 0 : FldLen3 = 0 : FldLen4 = 0 : FldLen5 = 0 : FldLen6 = 0 : FldLen7 = 0 : FldLen8 = 0
                FldChr1 = 0 : FldChr2 = 0 : FldChr3 = 0 : FldChr4 = 0 : FldChr5 = 0 : FldChr6 = 0 : FldChr7 = 0 : FldChr8 = 0
                ' The width scale depends on the font size only strictly between 9 and 11, e.g. 10
                ' gives 10/9*1.1 ≈ 1.222; a size of 11, 9 or below uses a flat 1.02.
                If FONTSZ < 11 And FONTSZ > 9 Then LENPCNT = (FONTSZ / 9) * 1.1 Else LENPCNT = 1.02
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Rs1.MoveFirst()
                While Not Rs1.EOF
                    Me.Text = "計算列印寬度  !!!   請稍待  !!!! "
                    ' Each measured width is parked in a Text6 box and read back with CDbl; only
                    ' the largest value per column across all records is kept in FldLen1 to
                    ' FldLen8.
                    Text6(1).Text = g.MeasureString(Rs1.Fields("MATNBR").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(1).Text) > FldLen1 Then FldLen1 = CDbl(Text6(1).Text)
                    Text6(2).Text = g.MeasureString(Rs1.Fields("MATNME01").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(2).Text) > FldLen2 Then FldLen2 = CDbl(Text6(2).Text)
                    Text6(3).Text = g.MeasureString(Rs1.Fields("PUNIT").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(3).Text) > FldLen3 Then FldLen3 = CDbl(Text6(3).Text)
                    Text6(4).Text = g.MeasureString(Rs1.Fields("ACQ").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(4).Text) > FldLen4 Then FldLen4 = CDbl(Text6(4).Text)
                    BndLin = 0
                    ' The stock quantity column gets 30 units more than its measured width.
                    Text6(5).Text = g.MeasureString(Rs1.Fields("STKQ").Value, XFont).Width * LENPCNT + 30
                    If CDbl(Text6(5).Text) > FldLen5 Then FldLen5 = CDbl(Text6(5).Text)
                    Text6(6).Text = g.MeasureString(Rs1.Fields("ODRQ").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(6).Text) > FldLen6 Then FldLen6 = CDbl(Text6(6).Text)
                    Text6(7).Text = g.MeasureString(Rs1.Fields("AVSTKQ").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(7).Text) > FldLen7 Then FldLen7 = CDbl(Text6(7).Text)
                    Text6(8).Text = g.MeasureString(Rs1.Fields("SFCTY").Value, XFont).Width * LENPCNT
                    If CDbl(Text6(8).Text) > FldLen8 Then FldLen8 = CDbl(Text6(8).Text)
                    Rs1.MoveNext()
                End While
                TtlWidth = FldLen1 + FldLen2 + FldLen3 + FldLen4 + FldLen5 + FldLen6 + FldLen7 + FldLen8
                ' Slack is 10773 minus the total column width minus an 18-unit margin; e.g. a
                ' total of 10000 gives 10773 - 10000 - 18 = 755.
                DifLen = (10773 - TtlWidth) - 18
                ' Padding on each side of each of the eight columns is half of an eighth of the
                ' slack, so 755 gives Int(47.19) = 47; the font shrinks when the slack is under 14
                ' or the padding is under 20.
                If DifLen >= 14 Then
                    EaMLen = Int((DifLen / 8) / 2)
                    If EaMLen < 20 Then
                        FONTSZ = FONTSZ - 0.5
                    Else
                        EaMLen = EaMLen
                    End If
                Else
                    FONTSZ = FONTSZ - 0.5
                End If
            End While
            ' Each column runs from border FldPntN, then padding + 2 to its text at FldChrN, then
            ' its width plus padding to the next border; with padding 47, FldChr1 = 349 and
            ' FldPnt2 = 396 + FldLen1. Columns 5 to 7 start their text 2 units nearer their
            ' border, and FldPnt9 is the right edge of every horizontal rule.
            FldPnt1 = 300 : FldChr1 = FldPnt1 + 2 + EaMLen
            FldPnt2 = FldChr1 + FldLen1 + EaMLen : FldChr2 = FldPnt2 + 2 + EaMLen
            FldPnt3 = FldChr2 + FldLen2 + EaMLen : FldChr3 = FldPnt3 + 2 + EaMLen
            FldPnt4 = FldChr3 + FldLen3 + EaMLen : FldChr4 = FldPnt4 + 2 + EaMLen
            FldPnt5 = FldChr4 + FldLen4 + EaMLen : FldChr5 = FldPnt5 + 2 + EaMLen - 2
            FldPnt6 = FldChr5 + FldLen5 + EaMLen : FldChr6 = FldPnt6 + 2 + EaMLen - 2
            FldPnt7 = FldChr6 + FldLen6 + EaMLen : FldChr7 = FldPnt7 + 2 + EaMLen - 2
            FldPnt8 = FldChr7 + FldLen7 + EaMLen : FldChr8 = FldPnt8 + EaMLen + 2
            FldPnt9 = FldChr8 + FldLen8 + EaMLen
            ' Any dialog result other than 1 (OK) marks the run as STOP.
            If FSTPRT = "Y" Then
                AA = PDialog1.ShowDialog()
                If AA <> 1 Then
                    FSTPRT = "STOP"
                Else
                    FSTPRT = "N"
                    ChoPrinter = PDialog1.PrinterSettings.PrinterName
                    ' Makes the chosen printer the Windows default and waits for printui to
                    ' finish, so the Printer object created next prints to it.
                    Shell(String.Format("rundll32 printui.dll,PrintUIEntry /y /n ""{0}""", ChoPrinter), AppWinStyle.MinimizedFocus, True)
                    Printer = New Printer
                End If
            End If
            If FSTPRT <> "STOP" Then
                ' PAGEREST counts down from 13800 as items are placed on a page, while the page
                ' number is printed lower, at Y 14400.
                PAGEHIGH = 13800
                PAGEREST = PAGEHIGH
                CX = 300 : CY = 400
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.DrawStyle = 0
                Rect = 1
                Pag = 1 : Dim I As Double = 1
                Rs1.MoveFirst()
                While Not Rs1.EOF
                    ' With OptKind1 checked, an item prints if ACQ, ODRQ or STKQ is nonzero;
                    ' otherwise it prints only if its trimmed STEP is "*".
                    If OptKind1.Checked Then
                        If Rs1.Fields("ACQ").Value <> 0 Or Rs1.Fields("ODRQ").Value <> 0 Or Rs1.Fields("STKQ").Value <> 0 Then
                            PrtOrNot = "Y"
                        Else
                            PrtOrNot = "N"
                        End If
                    Else
                        If Trim(Rs1.Fields("STEP").Value) = "*" Then
                            PrtOrNot = "Y"
                        Else
                            PrtOrNot = "N"
                        End If
                    End If
                    TtlLin = 1
                    If PrtOrNot = "Y" Then
                        BndLin = 0
                        TtlLin = TtlLin + BndLin
                        ' Rect = 1 means the page still needs its title block: an 18-point title
                        ' at X 400 and a width-8 underline from 80 units left of the title to its
                        ' measured right edge.
                        If Rect = 1 Then
                            Printer.CurrentX = CX
                            Printer.CurrentY = CY
                            XFont = New Font("標楷體", FONTSZ)
                            Printer.FontName = "標楷體" : Printer.FontBold = False
                            If OptKind1.Checked Then PIQTTLE = "物料庫存明細表" Else PIQTTLE = "物料庫存明細表" & "[預置庫存]"
                            XFont = New Font("標楷體", 18)
                            Printer.FontName = "標楷體" : Printer.CurrentX = 400 : Printer.CurrentY = CY
                            Printer.FontSize = 18 : Printer.Print(PIQTTLE)
                            PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height
                            CY = 10 + CY + g.MeasureString("物料", XFont).Height
                            Printer.CurrentX = 400 : Printer.CurrentY = CY : Printer.DrawWidth = 8
                            CX = Printer.CurrentX - 80 : TX = CX + g.MeasureString(PIQTTLE, XFont).Width + 80
                            Printer.Line(CX, CY, TX, CY)
                            PAGEREST = PAGEREST - 8 : CY = 8 + CY
                            ' MTIT = "1" selects the heading call of MAodrFldKind, and this branch
                            ' then moves to the next record itself.
                            Call MAodrClmTle() : MTIT = "1" : Call MAodrFldKind()
                            Printer.DrawWidth = 2 : Printer.Line(FldPnt1, CY, FldPnt9, CY)
                            Rs1.MoveNext()
                        Else
                            ' BndLin is 0, so TtlLin is 1 and each printed record takes one row
                            ' slot.
                            For I = 1 To TtlLin
                                ' LINH is compared before it is set to 300, so the first row test
                                ' uses whatever value LINH already held.
                                If PAGEREST >= LINH Then
                                    Printer.CurrentX = FldPnt1 : Printer.CurrentY = CY : CY = Printer.CurrentY : LINH = 300
                                    ' The row rule is drawn one row height (300) below CY before
                                    ' MAodrFldKind writes the row with MTIT = "2".
                                    Printer.DrawWidth = 2 : Printer.Line(FldPnt1, CY + LINH, FldPnt9, CY + LINH) : MTIT = "2" : Call MAodrFldKind()
                                Else
                                    I = I - 1
                                    Printer.DrawWidth = 4
                                    Printer.FontBold = True
                                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                                    ' Closes the page with a heavy bottom rule and a bold page
                                    ' number placed 300 units inside FldPnt9 at Y 14400. A fresh
                                    ' page then starts with Rect = 1, CY back at 400 and the full
                                    ' PAGEHIGH budget before the title and headings repeat.
                                    CY = CY + 10 : Printer.CurrentY = 14400 : Printer.FontSize = FONTSZ
                                    Printer.FontBold = True : Printer.CurrentX = FldPnt9 - g.MeasureString("PAGE " & Format(Pag, "####"), XFont).Width - 300
                                    Printer.Print("PAGE   " & Format(Pag, "####"))
                                    Printer.FontBold = False : Printer.DrawWidth = 2 : Pag = Pag + 1 : Rect = 1
                                    CX = 300 : CY = 400 : PAGEREST = PAGEHIGH : Printer.NewPage() : PAGTRN = "Y"
                                    XFont = New Font("標楷體", FONTSZ) : Printer.FontName = "標楷體" : Printer.FontBold = False
                                    If OptKind1.Checked Then PIQTTLE = "物料庫存明細表" Else PIQTTLE = "物料庫存明細表" & "[預置庫存]"
                                    XFont = New Font("標楷體", 18) : Printer.FontName = "標楷體" : Printer.CurrentX = 400 : Printer.CurrentY = CY
                                    Printer.FontSize = 18 : Printer.Print(PIQTTLE)
                                    PAGEREST = PAGEREST - 10 - g.MeasureString(PIQTTLE, XFont).Height
                                    CY = 10 + CY + g.MeasureString("物料", XFont).Height
                                    Printer.CurrentX = 400 : Printer.CurrentY = CY : Printer.DrawWidth = 8
                                    CX = Printer.CurrentX - 80 : TX = CX + g.MeasureString(PIQTTLE, XFont).Width + 80
                                    Printer.Line(CX, CY, TX, CY)
                                    PAGEREST = PAGEREST - 8 : CY = 8 + CY
                                    Call MAodrClmTle()
                                End If
                            Next
                            Rs1.MoveNext()
                        End If
                    Else
                        Rs1.MoveNext()
                    End If
                End While
                If FSTPRT = "STOP" Then
                    MsgBox("你點選了取消 !!")
                    Me.Close() : CMBALL.Show()
                Else
                    ' The last page gets the same bottom rule and page number as a page break, and
                    ' EndDoc sends the job before the recordset and connection are closed.
                    Printer.DrawWidth = 4
                    Printer.Line(FldPnt1, CY, FldPnt9, CY)
                    Printer.CurrentY = 14400 : Printer.FontSize = FONTSZ
                    Printer.FontBold = True : Printer.CurrentX = FldPnt9 - g.MeasureString("PAGE " & Format(Pag, "####"), XFont).Width - 300
                    Printer.Print("PAGE   " & Format(Pag, "####"))
                    Printer.EndDoc()
                    MsgBox("印好了 !!!  請按任一鍵 !!!")
                    Rs1.Close() : Conn1.Close() : RsOp1 = "N"
                    Me.Close() : CMBALL.Show()
                End If
            Else
                ' The dialog was cancelled, so nothing is printed; CloseRsConn runs and control
                ' returns to CMBALL.
                FSTPRT = "STOP"
                MsgBox("你點選了取消 !!")
                CloseRsConn()
                Me.Close() : CMBALL.Show()
            End If
        End If
    End Sub
End Class
