' Prints the closing block of the document on the shared Printer: a total line, charge and
' discount lines, an optional rule and final total, a measurement and weight line, shipping and
' side marks, remarks, and a signature area. For the QTPRNT and QTMAIL forms it prints only a
' signature picture. The single routine PIP2 walks down the page through the class fields CY and
' PAGEREST, taking each step's height from PAGEREST as CY grows in most steps. When a step does
' not fit, the same break runs each time: a footer and Printer.NewPage when the old page is
' printing, Pag + 1, CY back to 400, PAGEREST back to PAGEHIGH, TOPRINT recomputed from the page
' options in most cases, and EngTitle for the header, before the step is repeated on the new page.
' PIP2 reads LINH, PAGEHIGH, FldPnt1, FldPnt5, FldPnt8, EaMLen, FONTSZ, TAMT, OTAMT, TTMEA, TTGW
' and the measuring Graphics g without setting any of them, so they need their values before it is
' called.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb
Imports ADODB

Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the closing section from the current CY downwards. It shares position and paging
    ''' state (CY, PAGEREST, Pag, TOPRINT) with the rest of the form. Before each step it checks
    ''' PAGEREST. When the page is full it prints a continuation footer, starts a new page, reprints
    ''' the header through EngTitle and then prints the step there.
    ''' </summary>
    Public Sub PIP2()

        ' Both values are cleared first so that a picture found on an earlier call is not reused
        ' once its file is gone.
        PicFileName = ""
        HavePic = ""
        ' The first match wins: a BMP is used ahead of a PNG, and a PNG ahead of a JPG. If none
        ' exists, HavePic stays empty and no picture is placed.
        If Trim(Dir("C:\JALMETRO\PIQTSIGN.BMP")) <> "" Then
            ' Dir returns the file name when the path exists and an empty string when it does not,
            ' so each Trim(Dir(...)) test checks that the file exists. The full path, not Dir's
            ' bare file name, is what gets stored in PicFileName.
            PicFileName = "C:\JALMETRO\PIQTSIGN.BMP"
            HavePic = "Y"
        Else
            If Trim(Dir("C:\JALMETRO\PIQTSIGN.PNG")) <> "" Then
                PicFileName = "C:\JALMETRO\PIQTSIGN.PNG"
                HavePic = "Y"
            Else
                If Trim(Dir("C:\JALMETRO\PIQTSIGN.JPG")) <> "" Then
                    PicFileName = "C:\JALMETRO\PIQTSIGN.JPG"
                    HavePic = "Y"
                End If
            End If
        End If

        ' VMAXLENG is declared As Object, so the comparisons and arithmetic on it below are
        ' late-bound. It starts at 0 on every call and only grows, ending as the width in Printer
        ' units of the widest charge or discount line.
        Dim VMAXLENG As Object
        VMAXLENG = 0
        ' For the QTPRNT and QTMAIL forms this routine only places the signature picture. Totals,
        ' charges, marks, remarks and text signatures are printed only for other forms.
        If ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Then
            ' Without a picture file these two forms get nothing from this routine, and CY,
            ' PAGEREST and Pag are left exactly as the caller had them.
            If HavePic = "Y" Then
                ' The picture needs more than eight lines of room; otherwise the page is closed
                ' first. TOPRINT is not recomputed from the page options on this break, so the new
                ' page keeps the print decision of the page before it.
                If PAGEREST > LINH * 8 Then
                    ' On this path PIP2 itself moves neither CY nor PAGEREST; the picture is
                    ' handed to CaculatePictureSize at the current position.
                    Call CaculatePictureSize()
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        ' The footer carries the number of the page being closed, because Pag is
                        ' only incremented after it. The "####" format adds no padding, so page 3
                        ' reads PAGE  3.
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1

                    ' CX 300 and CY 400 are the starting position on a fresh page, and PAGEREST is
                    ' refilled with PAGEHIGH so the fit checks measure from a full page again.
                    ' Every page break in this routine uses these same values.
                    CX = 300
                    CY = 400

                    PAGEREST = PAGEHIGH
                    ' Each page break here sets MTIT to "2" immediately before EngTitle, so every
                    ' continuation page gets the header EngTitle produces for that value.
                    MTIT = "2"
                    Call EngTitle()
                    ' The picture goes under the new header, at the CY reached after it.
                    Call CaculatePictureSize()
                End If
            End If
        Else
            ' This first total line is checked with >= and so fits when exactly one line remains.
            ' The later steps test with > and break one line earlier.
            If PAGEREST >= LINH Then
                ' OTEXPN "N" labels the total with MTERM and any other value labels it with
                ' MPTERM. Only "Y" later adds the rule and final total, so a value that is neither
                ' "N" nor "Y" gets the MPTERM label and stops at this total.
                If OTEXPN = "N" Then
                    '訂金客戶
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' OMK keeps this text after printing, because the double underline further
                    ' down is sized from it.
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    ' The line is right-aligned. Its measured width is multiplied by 15 to match
                    ' the Printer coordinates and subtracted from FldPnt8 - 2 - EaMLen. Example:
                    ' FldPnt8 10000, EaMLen 500 and a width of 120 give CurrentX 10000 - 2 - 500 -
                    ' 1800 = 7698. All right-aligned amounts below use the same formula, so they
                    ' end on one edge.
                    Printer.CurrentX = FldPnt8 - 2 - EaMLen - (g.MeasureString(OMK, XFont).Width * 15)
                    ' The total is lowered 50 units below CY, while the charge and discount lines
                    ' after it print at CY with no offset.
                    Printer.CurrentY = CY + 50
                    ' The printed text is built again here rather than taken from OMK. The two
                    ' expressions have to stay identical, or the width measured for CurrentX will
                    ' not match the text that is printed.
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                Else
                    '尾款客戶
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    ' Same right alignment as the MTERM branch; only the term text differs, which
                    ' changes the measured width. The terms of the subtraction are in a different
                    ' order than above but give the same result.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                    Printer.CurrentY = CY + 50

                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                End If
                ' Each printed line takes LINH from PAGEREST and adds it to CY, which keeps the
                ' two in step.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                ' The continuation footer prints at FldPnt1, 10 units below the last line.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                ' NewPage is only called while TOPRINT is "Y". Pag, CY and PAGEREST still move on
                ' either way, so skipped pages are laid out in full and the numbers on printed
                ' pages match a full run.
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1

                ' CY is reset before EngTitle is called, so the header starts at the top of the
                ' new page.
                CX = 300
                CY = 400

                PAGEREST = PAGEHIGH
                If OptPage1.Checked = True Then
                    ' Text57 holds the chosen page number. OptPage1 prints that page and every
                    ' later one, OptPage2 prints that page alone, and with neither option every
                    ' page prints. TOPRINT is set after Pag has moved on, so it applies to the new
                    ' page, including the header EngTitle prints on it.
                    If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                Else
                    If OptPage2.Checked = True Then
                        ' Text57's text is compared with the number Pag. Example with Text57 "3":
                        ' under OptPage2 only page 3 sets TOPRINT "Y" and pages 1, 2, 4 and later
                        ' set "N"; under OptPage1 pages 3 and later print.
                        If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                MTIT = "2"
                Call EngTitle()
                ' The same total line is printed again at the top of the new page, after the
                ' header.
                If OTEXPN = "N" Then
                    '訂金客戶
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' Measured again after the header. The right edge is the same as on the old
                    ' page, but CY is now the position below the header, and the 50-unit drop is
                    ' applied from there.
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                    Printer.CurrentY = CY + 50
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                Else
                    '尾款客戶
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                    Printer.CurrentY = CY + 50
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                End If

                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If

            ' Charge rows keep the label in Text15..Text110 and the amount six controls on, so G19
            ' = 5 pairs Text15 with Text111. A row with a blank label is skipped. A blank amount
            ' (a stored 0 shows as spaces) prints as 0.00; a non-numeric amount makes CDbl throw.
            For G19 = 5 To 10
                ' The box name is built as "Text1" followed by G19, so G19 5 gives Text15 and G19
                ' 10 gives Text110. Controls.Item finds the box by its Name in the form's Controls
                ' collection.
                If Trim(Me.Controls.Item("Text1" & G19).Text) <> "" Then
                    ' Example with MDLR "$": label FREIGHT and amount 1234.5 give FREIGHT..... +
                    ' $1,234.50. The inner Trim removes spaces around the formatted amount and the
                    ' outer Trim removes spaces at both ends of the whole line, but spaces inside
                    ' the label are kept.
                    VOTP1 = Trim(Me.Controls.Item("Text1" & G19).Text & "..... + " & ExpTableStru.MDLR & Trim(Format(If(Trim(Me.Controls.Item("Text1" & (G19 + 6)).Text) = "", 0, CDbl(Me.Controls.Item("Text1" & (G19 + 6)).Text)), "##,###,##0.00")))

                    ' A fresh Font is made on each pass, so the width is always measured in TIMES
                    ' NEW ROMAN at FONTSZ, whatever XFont held before.
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' VOTP1 holds the widest charge or discount line, so the rule above the final
                    ' total spans all of them. With no such rows VMAXLENG stays 0 and the rule
                    ' only covers the last EaMLen + 2 units before FldPnt8.
                    If g.MeasureString(VOTP1, XFont).Width * 15 > VMAXLENG Then VMAXLENG = g.MeasureString(VOTP1, XFont).Width * 15

                    If PAGEREST > LINH Then
                        ' Charge lines print at CY itself, directly beneath the total, with no
                        ' 50-unit drop.
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(VOTP1, XFont).Width * 15)
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        ' Each charge line takes one LINH. Example with LINH 240 and all six
                        ' charge rows filled: 1440 units are used.
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1

                        ' In these loop breaks PAGEREST and TOPRINT are set before CX and CY. The
                        ' order does not matter, because none of them is read until EngTitle runs.
                        PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            If OptPage2.Checked = True Then
                                If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        CX = 300
                        CY = 400
                        MTIT = "2"
                        Call EngTitle()
                        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        ' VOTP1 was built before the break, so the same charge line is printed at
                        ' the top of the new page, right-aligned to the same edge.
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(VOTP1, XFont).Width * 15)
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' Discount rows work the same way: labels in Text117..Text122, amounts in
            ' Text123..Text128, printed with a minus sign.
            For G19 = 17 To 22
                ' Same naming scheme as the charge loop: G19 17 gives the label box Text117, and
                ' its amount box is Text123.
                If Trim(Me.Controls.Item("Text1" & G19).Text) <> "" Then
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' Example with MDLR "$": label DISCOUNT and amount 50 give DISCOUNT..... -
                    ' $50.00. The minus is only text; the amount is formatted as entered, and
                    ' nothing here subtracts it from TAMT or OTAMT.
                    VOTP1 = Trim(Me.Controls.Item("Text1" & G19).Text & "..... - " & ExpTableStru.MDLR & Trim(Format(If(Trim(Me.Controls.Item("Text1" & (G19 + 6)).Text) = "", 0, CDbl(Me.Controls.Item("Text1" & (G19 + 6)).Text)), "##,###,##0.00")))

                    ' Discount widths feed the same VMAXLENG as the charges, so the rule spans the
                    ' widest line of either group.
                    If g.MeasureString(VOTP1, XFont).Width * 15 > VMAXLENG Then VMAXLENG = g.MeasureString(VOTP1, XFont).Width * 15

                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(VOTP1, XFont).Width * 15)
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1

                        PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            If OptPage2.Checked = True Then
                                If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                            Else
                                TOPRINT = "Y"
                            End If
                        End If

                        CX = 300
                        CY = 400
                        MTIT = "2"
                        Call EngTitle()

                        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(VOTP1, XFont).Width * 15)
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' Only when OTEXPN is "Y" are the rule and a FINAL TOTAL of TAMT + OTAMT printed.
            ' Example: 12,500.00 + 1,250.00 prints 13,750.00.
            If OTEXPN = "Y" Then
                ' The step fits only with more than one LINH left, although the rule itself takes
                ' just 14 units.
                If PAGEREST > LINH Then
                    ' Example: FldPnt8 10000, EaMLen 500 and VMAXLENG 3000 put the left end at
                    ' 6498, and the rule runs to 10000. With no charge or discount rows VMAXLENG
                    ' is 0 and the rule starts at 9498.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - VMAXLENG
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    ' The line runs at CY + 10 from CX to FldPnt8; the two False arguments draw a
                    ' plain line rather than a box or a filled box.
                    If TOPRINT = "Y" Then Call Printer.Line(CX, CY + 10, FldPnt8, CY + 10, -1, False, False)
                    ' The rule uses only 14 units of height, not a full LINH, so the final total
                    ' sits close under it.
                    PAGEREST = PAGEREST - 14
                    CY = CY + 14
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1

                    CX = 300
                    CY = 400

                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                    Else
                        If OptPage2.Checked = True Then
                            If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    MTIT = "2"
                    Call EngTitle()

                    ' The rule is placed on the new page with the same width as it would have had
                    ' on the old one.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - VMAXLENG
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then Call Printer.Line(CX, CY + 10, FldPnt8, CY + 10, -1, False, False)
                    PAGEREST = PAGEREST - 14
                    ' The rule still moves CY by only 14 on the new page, so the final total sits
                    ' just under it there too.
                    CY = CY + 14
                End If

                If PAGEREST > LINH Then
                    ' The FINAL TOTAL label always uses MTERM, even though with OTEXPN "Y" the
                    ' first total was labelled with MPTERM. OMK now holds this line, so the double
                    ' underline that follows is sized to it.
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH
                    ' With OTEXPN "Y" the page has now used one LINH for the total, one per filled
                    ' charge or discount row, 14 for the rule and one LINH for the final total.
                    ' Example with LINH 240 and two rows: 240 + 480 + 14 + 240 = 974.
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1

                    CX = 300
                    CY = 400

                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                    Else
                        If OptPage2.Checked = True Then
                            If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    MTIT = "2"
                    Call EngTitle()

                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If

            ' The double underline goes under whatever OMK last held: the FINAL TOTAL when OTEXPN
            ' is "Y", otherwise the TOTAL line. It starts 100 units left of that text, runs to
            ' FldPnt8, and is drawn at CY + 30 and CY + 100.
            If PAGEREST > LINH Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' The text is not printed again here. Only its measured width is used, to find the
                ' left edge of the last amount line where the underline starts.
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                Printer.CurrentY = CY
                ' Example: if that edge is 7698, both lines run from 7598 to FldPnt8, reaching 100
                ' units further left than the text.
                CX = Printer.CurrentX - 100
                TX = FldPnt8
                ' FontBold stays on after the underline, so the measurement line below prints
                ' bold. It is turned off again before the marks.
                Printer.FontBold = True
                If TOPRINT = "Y" Then
                    Call Printer.Line(CX, CY + 30, TX, CY + 30, -1, False, False)
                    ' The two rules are 70 units apart, at CY + 30 and CY + 100.
                    Call Printer.Line(CX, CY + 100, TX, CY + 100, -1, False, False)
                End If
                PAGEREST = PAGEREST - LINH
                ' This step takes a full LINH even though no text is printed, which leaves a
                ' line's gap before the measurement line.
                CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1

                CX = 300
                CY = 400

                PAGEREST = PAGEHIGH
                If OptPage1.Checked = True Then
                    If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                Else
                    If OptPage2.Checked = True Then
                        If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                MTIT = "2"
                Call EngTitle()

                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' On this break the underline is drawn under the new page's header with no amount
                ' above it, because OMK is only measured here, not printed.
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - (g.MeasureString(OMK, XFont).Width * 15)
                Printer.CurrentY = CY
                CX = Printer.CurrentX - 100
                TX = FldPnt8
                ' Bold is switched on here too, so a measurement line that follows a break also
                ' prints bold.
                Printer.FontBold = True
                If TOPRINT = "Y" Then
                    Call Printer.Line(CX, CY + 30, TX, CY + 30, -1, False, False)
                    Call Printer.Line(CX, CY + 100, TX, CY + 100, -1, False, False)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If

            ' When FRTCAC is "2" the measurement is labelled in cubic meters, and for any other
            ' value in cubic feet. TTMEA is printed unchanged in both cases, and gross weight is
            ' always in KGS.
            If ExpTableStru.FRTCAC = "2" Then
                ' Example: TTMEA 12.5 and TTGW 1530 give 12.50 and 1530.00. These formats add no
                ' thousands separators, unlike the amount lines above.
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE METER   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            Else

                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE FEET   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            End If

            ' CaseType "ELLEVAN" omits the measurement line. The line takes two line heights, so
            ' it needs more than 2 × LINH of room.
            If CaseType <> "ELLEVAN" Then
                If PAGEREST > LINH * 2 Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' Printed from FldPnt1, the left margin, rather than right-aligned like the
                    ' amounts above.
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - (LINH * 2)
                    ' Example with LINH 240: the step needs more than 480 units left and moves CY
                    ' by 480.
                    CY = CY + (LINH * 2)
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1

                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                    Else
                        If OptPage2.Checked = True Then
                            If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    CX = 300
                    CY = 400
                    MTIT = "2"
                    Call EngTitle()

                    ' Only FontName is set after the header; FontBold and FontSize are left as
                    ' they are until the reset after this block.
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH * 2
                    CY = CY + (LINH * 2)
                End If
            End If

            ' The font is reset here so the marks print plain, since bold was switched on for the
            ' underline.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' Row G1 pairs shipping mark Text1(29 + G1) with side mark Text1(39 + G1), that is
            ' Text129..Text138 with Text139..Text148. A row prints when either side has text, and
            ' blank rows are skipped without leaving a gap. Only row 0 carries the labels. Later
            ' rows are indented by the label width so they line up under the first mark text. If
            ' row 0 is blank, no label appears at all.
            For G1 = 0 To 9
                If Trim(Controls.Item("Text1" & (G1 + 29)).Text) <> "" Or Trim(Controls.Item("Text1" & (G1 + 39)).Text) <> "" Then
                    If PAGEREST > LINH Then
                        If G1 = 0 Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            ' Row 0 prints the label followed by the box text as typed, without
                            ' Trim, so leading spaces in the box shift the mark right. The side
                            ' mark prints at FldPnt5 on the same CY, which gives two columns.
                            If TOPRINT = "Y" Then Printer.Print("SHIPPING MARK:  " & Controls.Item("Text1" & (G1 + 29)).Text)
                            Printer.CurrentX = FldPnt5
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("SIDE MARK:  " & Controls.Item("Text1" & (G1 + 39)).Text)
                        Else
                            ' Indent example: if "SHIPPING MARK: " measures 110 wide, rows 1 and
                            ' later start at FldPnt1 + 1650. A row whose shipping box is blank
                            ' still prints its side mark and leaves the left column empty.
                            Printer.CurrentX = FldPnt1 + (g.MeasureString("SHIPPING MARK: ", XFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(Controls.Item("Text1" & (G1 + 29)).Text)

                            ' Side marks on later rows are indented the same way, from FldPnt5 by
                            ' the measured width of "SIDE MARK: ".
                            Printer.CurrentX = FldPnt5 + (g.MeasureString("SIDE MARK: ", XFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(Controls.Item("Text1" & (G1 + 39)).Text)
                        End If
                        PAGEREST = PAGEREST - LINH
                        ' Each printed row takes one LINH, so all ten rows filled use 10 × LINH.
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1

                        PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            If OptPage2.Checked = True Then
                                If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        CX = 300
                        CY = 400
                        MTIT = "2"
                        Call EngTitle()
                        ' After the break the row prints just as it would have on the old page, so
                        ' a row 0 that lands on a new page still carries its labels.
                        XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        If G1 = 0 Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("SHIPPING MARK:  " & Controls.Item("Text1" & (G1 + 29)).Text)
                            Printer.CurrentX = FldPnt5
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("SIDE MARK:  " & Controls.Item("Text1" & (G1 + 39)).Text)
                        Else
                            Printer.CurrentX = FldPnt1 + (g.MeasureString("SHIPPING MARK: ", XFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(Controls.Item("Text1" & (G1 + 29)).Text)
                            Printer.CurrentX = FldPnt5 + (g.MeasureString("SIDE MARK: ", XFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(Controls.Item("Text1" & (G1 + 39)).Text)
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next
            ' Reset again after the marks, so the remarks start from plain TIMES NEW ROMAN at
            ' FONTSZ, whatever a page break inside the mark loop left set.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            ' The REMARKS heading depends only on Text149, which is also the first remark line
            ' printed below. Remarks that start in a later box print without a heading. The check
            ' reserves 2.1 lines: a 1.1-line gap and one line for the heading. With LINH 240 that
            ' is 264 + 240 = 504.
            If Trim(Text149.Text) <> "" Then
                If PAGEREST > LINH * 2.1 Then
                    Printer.CurrentX = FldPnt1
                    ' The empty Print only opens a blank gap; CY and PAGEREST then move past it by
                    ' 1.1 lines.
                    Printer.CurrentY = CY + (LINH * 0.1)
                    If TOPRINT = "Y" Then Printer.Print("")
                    PAGEREST = PAGEREST - LINH - (LINH * 0.1)
                    CY = CY + LINH + (LINH * 0.1)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' Underline is on only for the heading and is switched off straight after, so
                    ' the remark lines print without it.
                    Printer.FontUnderline = True
                    If TOPRINT = "Y" Then Printer.Print("REMARKS")
                    Printer.FontUnderline = False
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1

                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                    Else
                        If OptPage2.Checked = True Then
                            If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    CX = 300
                    CY = 400
                    MTIT = "2"
                    Call EngTitle()

                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' On this break the heading's spacing is reserved whether or not the page
                    ' prints.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + (LINH * 0.1)
                    If TOPRINT = "Y" Then Printer.Print("")
                    PAGEREST = PAGEREST - LINH - (LINH * 0.1)
                    CY = CY + LINH + (LINH * 0.1)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    Printer.FontUnderline = True
                    If TOPRINT = "Y" Then Printer.Print("REMARKS")
                    Printer.FontUnderline = False
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' This extra LINH makes the first remark start one line lower than it would
                    ' without the page break.
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If


            ' G1 + 16 runs over the remark boxes Text149..Text188, forty lines, and each non-blank
            ' one prints on its own line. Setting each box's Font also changes how it looks on the
            ' form.
            For G1 = 33 To 72
                Me.Controls.Item("Text1" & (G1 + 16)).Font = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                ' Blank remark boxes are skipped without leaving a gap, so the printed remark
                ' lines close up.
                If Trim(Me.Controls.Item("Text1" & (G1 + 16)).Text) <> "" Then
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        ' The box text is printed as typed, without Trim, so indentation entered
                        ' in a box carries over to the page.
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls.Item("Text1" & (G1 + 16)).Text)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1

                        PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                        Else
                            If OptPage2.Checked = True Then
                                If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        CX = 300
                        CY = 400
                        MTIT = "2"
                        Call EngTitle()

                        Me.Controls.Item("Text1" & (G1 + 16)).Font = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.FontName = "TIMES NEW ROMAN"

                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        ' The remark that did not fit on the old page prints first on the new one,
                        ' under the header.
                        If TOPRINT = "Y" Then Printer.Print(Me.Controls.Item("Text1" & (G1 + 16)).Text)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' With a picture file the signature area is a single customer column plus the picture.
            ' OURCO is not printed on this path, though its width still enters VOTP1.
            If HavePic = "Y" Then
                ' The picture layout needs at least eight lines. Only the customer column is
                ' printed as text here, and CaculatePictureSize is called after it.
                If PAGEREST >= LINH * 8 Then
                    ' VOTP1 is the side margin for the signature columns. It is a sixth of what is
                    ' left of 10773 after the widths of OURCO and the customer name, and never
                    ' below 0. Example: widths 3000 and 2400 give (10773 - 5400) / 6 = 895.5.
                    ' XFont here is the one set before the remarks.
                    If ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6 > 0 Then
                        VOTP1 = ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6
                    Else
                        VOTP1 = 0
                    End If
                    Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                    OldCY = CY
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("")
                    ' The empty Print is a spacer: CY moves one LINH and the customer name prints
                    ' on the next line.
                    CY = CY + LINH
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    ' The customer name prints untrimmed at FldPnt1 + VOTP1, the left edge it
                    ' shares with the rule and caption below it.
                    If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                    Else
                    End If
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                    End If
                    ' Four empty lines (G1 3 to 6) leave room to sign above the rule.
                    For G1 = 3 To 6
                        ' These spacer prints use FldPnt1 rather than FldPnt1 + VOTP1; since they
                        ' print nothing, the X position has no visible effect. The loop adds 4 ×
                        ' LINH to CY.
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("")
                        CY = CY + LINH
                    Next
                    If TOPRINT = "Y" Then
                        ' The rule is as long as the wider of the customer name and the caption,
                        ' plus 10, and starts at their shared left edge.
                        If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                            ' Example: FldPnt1 300, VOTP1 895.5, customer name 2400 wide and
                            ' caption 2000 wide. The name is wider, so the rule runs from 1195.5
                            ' to 3605.5.
                            Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15, CY, -1, False, False)
                        Else
                            Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15, CY, -1, False, False)
                        End If

                        If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                        Else
                        End If

                    End If

                    ' The caption sits 10 units below the rule. In the signature blocks CY
                    ' advances but PAGEREST is left unchanged.
                    CY = CY + 10
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")

                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                    Else
                    End If
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                    End If
                    ' From the spacer to here CY has moved 6 × LINH + 10, while PAGEREST has not
                    ' moved at all; CaculatePictureSize is called with CY one line below the
                    ' caption.
                    CY = CY + LINH
                    Call CaculatePictureSize()
                Else

                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1

                    CX = 300
                    CY = 400

                    ' As in the picture-only break at the top of the routine, TOPRINT is not
                    ' recomputed here, so the new page keeps the print decision of the page before
                    ' it.
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call EngTitle()

                    ' The block is rebuilt on the new page exactly as on the fit path, starting
                    ' again from VOTP1.
                    If ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6 > 0 Then
                        VOTP1 = ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6
                    Else
                        VOTP1 = 0
                    End If

                    Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                    OldCY = CY
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("")
                    CY = CY + LINH
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                    Else
                    End If
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                    End If

                    For G1 = 3 To 6
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("")
                        CY = CY + LINH
                    Next
                    If TOPRINT = "Y" Then
                        If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                            Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15, CY, -1, False, False)
                        Else
                            Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15, CY, -1, False, False)
                        End If

                        If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                        Else
                        End If

                    End If

                    CY = CY + 10
                    Printer.CurrentX = FldPnt1 + VOTP1
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")

                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                    Else
                    End If
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                    End If
                    CY = CY + LINH
                    Call CaculatePictureSize()
                End If
            Else
                ' For CaseType STA, STB and STM the text signatures print only when OptSign0 is
                ' checked. For every other case type they print whenever either name is filled.
                ' With both names blank nothing is printed and no page break is made.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    If OptSign0.Checked = True Then

                        ' If only one name is filled, both columns still print: the empty name
                        ' prints as nothing, but its rule and caption are still drawn, because
                        ' each rule is at least as long as the caption.
                        If Trim(ExpTableStru.CSTMNAME) <> "" Or Trim(OURCO) <> "" Then
                            ' The block needs at least eight lines. Otherwise the page is closed
                            ' and the whole block prints at the top of the next page.
                            If PAGEREST >= LINH * 8 Then
                                ' XFont is rebuilt before measuring on this path. The picture path
                                ' and the path for other case types measure with XFont as it was
                                ' set just before the remarks.
                                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                                If ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6 > 0 Then
                                    VOTP1 = ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6
                                Else
                                    VOTP1 = 0
                                End If
                                Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("")
                                CY = CY + LINH
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                                ' Our column is right-aligned to FldPnt8 - VOTP1 using the wider
                                ' of OURCO and the caption, so the company name, rule and caption
                                ' share one left edge.
                                If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    ' Example: FldPnt8 10000, VOTP1 895.5, OURCO 3000 wide and
                                    ' caption 2000 wide. OURCO is wider, so its left edge is 10000
                                    ' - 895.5 - 3000 = 6104.5.
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                ' OURCO prints on the same CY as the customer name, which forms
                                ' the two columns.
                                If TOPRINT = "Y" Then Printer.Print(OURCO)
                                CY = CY + LINH
                                ' After these four spacer lines the rules are drawn 5 × LINH below
                                ' the names' line. Example with LINH 240: 1200 units.
                                For G1 = 3 To 6
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then Printer.Print("")
                                    CY = CY + LINH
                                Next
                                If TOPRINT = "Y" Then
                                    If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                        Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15, CY, -1, False, False)
                                    Else
                                        Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15, CY, -1, False, False)
                                    End If

                                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                        ' Continuing the example, our rule runs from 6104.5 to
                                        ' 9104.5 and ends VOTP1 short of FldPnt8. Unlike the
                                        ' customer rule, it gets no extra 10 units.
                                        Printer.Line((FldPnt8 - (g.MeasureString(OURCO, XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                    Else
                                        Printer.Line((FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                    End If
                                End If
                                CY = CY + 10
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                ' The customer caption starts at FldPnt1 + VOTP1, and our caption
                                ' starts on the same CY at the left edge of our column.
                                If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")

                                If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")

                                CY = CY + LINH
                            Else
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY + 10
                                If TOPRINT = "Y" Then
                                    Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                                    Printer.NewPage()
                                End If
                                Pag = Pag + 1

                                CX = 300
                                CY = 400

                                PAGEREST = PAGEHIGH
                                If OptPage1.Checked = True Then
                                    If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                                Else
                                    If OptPage2.Checked = True Then
                                        If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                                    Else
                                        TOPRINT = "Y"
                                    End If
                                End If
                                MTIT = "2"
                                Call EngTitle()
                                ' XFont is rebuilt after EngTitle as well, so the widths on the
                                ' new page use the same face and size as on the old one.
                                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                                If ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6 > 0 Then
                                    VOTP1 = ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6
                                Else
                                    VOTP1 = 0
                                End If

                                Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("")
                                CY = CY + LINH
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                                If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print(OURCO)
                                CY = CY + LINH
                                For G1 = 3 To 6
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then Printer.Print("")
                                    CY = CY + LINH
                                Next
                                If TOPRINT = "Y" Then
                                    If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                        Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15, CY, -1, False, False)
                                    Else
                                        Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15, CY, -1, False, False)
                                    End If

                                    If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                        Printer.Line((FldPnt8 - (g.MeasureString(OURCO, XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                    Else
                                        Printer.Line((FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                    End If

                                End If
                                CY = CY + 10
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                                If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                                CY = CY + LINH
                            End If
                        End If
                    End If
                Else
                    If Trim(ExpTableStru.CSTMNAME) <> "" Or Trim(OURCO) <> "" Then
                        If PAGEREST >= LINH * 8 Then
                            If ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6 > 0 Then
                                VOTP1 = ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6
                            Else
                                VOTP1 = 0
                            End If
                            Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("")
                            CY = CY + LINH
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                            If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            ' OURCO prints on the customer-name line, right-aligned to FldPnt8 -
                            ' VOTP1, the same layout as the STA, STB and STM block.
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            CY = CY + LINH
                            For G1 = 3 To 6
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("")
                                CY = CY + LINH
                            Next
                            If TOPRINT = "Y" Then
                                If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15, CY, -1, False, False)
                                Else
                                    Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15, CY, -1, False, False)
                                End If

                                If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.Line((FldPnt8 - (g.MeasureString(OURCO, XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                Else
                                    Printer.Line((FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                End If

                            End If
                            CY = CY + 10
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")

                            If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                            CY = CY + LINH
                        Else
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 10
                            If TOPRINT = "Y" Then
                                Printer.Print("PAGE  " & Format(Pag, "####") & "    To be Continued")
                                Printer.NewPage()
                            End If
                            Pag = Pag + 1

                            CX = 300
                            CY = 400

                            ' This break recomputes TOPRINT from the page options, unlike the
                            ' break on the picture path, so a from-page or single-page choice also
                            ' governs the signature page.
                            PAGEREST = PAGEHIGH
                            If OptPage1.Checked = True Then
                                If Pag >= Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                            Else
                                If OptPage2.Checked = True Then
                                    If Pag = Text57.Text Then TOPRINT = "Y" Else TOPRINT = "N"
                                Else
                                    TOPRINT = "Y"
                                End If
                            End If
                            MTIT = "2"
                            Call EngTitle()
                            ' VOTP1 is measured again on the new page with the same font, so the
                            ' columns keep the margins they would have had on the old page.
                            If ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6 > 0 Then
                                VOTP1 = ((10773 - (g.MeasureString(OURCO, XFont).Width * 15)) - (g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15)) / 6
                            Else
                                VOTP1 = 0
                            End If

                            Text610.Text = g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("")
                            CY = CY + LINH
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(ExpTableStru.CSTMNAME)
                            If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print(OURCO)
                            CY = CY + LINH
                            For G1 = 3 To 6
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then Printer.Print("")
                                CY = CY + LINH
                            Next
                            If TOPRINT = "Y" Then
                                If g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString(ExpTableStru.CSTMNAME, XFont).Width * 15, CY, -1, False, False)
                                Else
                                    Printer.Line(FldPnt1 + VOTP1, CY, FldPnt1 + VOTP1 + 10 + g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15, CY, -1, False, False)
                                End If

                                If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                    Printer.Line((FldPnt8 - (g.MeasureString(OURCO, XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                Else
                                    Printer.Line((FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)) - VOTP1, CY, FldPnt8 - VOTP1, CY, -1, False, False)
                                End If

                            End If

                            CY = CY + 10
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                            If g.MeasureString(OURCO, XFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15 Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, XFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", XFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then Printer.Print("AUTHORIZED SIGNATURE")
                            ' This is the last step. CY ends one LINH below the captions, and
                            ' PAGEREST still shows the room that was left before the signature
                            ' block.
                            CY = CY + LINH
                        End If
                    End If
                End If
            End If

        End If

    End Sub

End Class
