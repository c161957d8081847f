' Prints the closing part of a document through the Printer object, continuing from the page
' position, page count and print flag left by earlier printing. It first seeks the PIQTSIGN record
' in Rs29 after CallSignFile runs, picks a signature image file, and closes Rs29 and Conn29 when
' the record exists. QTPRNT and QTMAIL forms then get only that image. Other forms get totals,
' addition and deduction lines, an optional rule and final total, a double line, measurement and
' weight, marks, remarks, and last the image or a two-party signature block. Each step checks
' PAGEREST against LINH and, when short, runs the same page-break sequence, which recomputes
' TOPRINT and calls EngTitle.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports ADODB
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the closing block from the current page state. CY, PAGEREST, Pag and TOPRINT are
    ''' carried in from earlier printing and are not reset here. QTPRNT and QTMAIL forms get only
    ''' the signature picture. Other forms get totals, additions and deductions, final total,
    ''' measurement, marks and remarks, then the picture or a two-party signature block.
    ''' </summary>
    Public Sub PIP2old()
        ' Cleared first so that a missing PIQTSIGN record or image file leaves HavePic empty, and
        ' the signature block prints instead of a picture.
        PicFileName = ""
        HavePic = ""
        '************************************************************************
        '	GET STOCK SIGNATURE PIC
        '************************************************************************
        CallSignFile()

        ' Requery refreshes the recordset before Seek. ADO Seek needs Index set first, and it
        ' finds the first record whose PICNAME equals "PIQTSIGN".
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        Rs29.Seek("PIQTSIGN", SeekEnum.adSeekFirstEQ)
        ' The scale and offset fields are read only when the record exists; otherwise they keep
        ' whatever values they already had.
        If Rs29.EOF = False Then
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            ' PicRateW and PicrateH are plain multipliers on the twip size worked out from the
            ' image's pixels. With a 200-pixel-wide image and PicRateW 0.5, the drawn width is 200
            ' * 15 * 0.5 = 1500 twips. With a rate of 1 the image keeps exactly 15 twips per
            ' pixel.
            PicRateW = Rs29.Fields("PICPRATEWIDTH").Value
            PicrateH = Rs29.Fields("PICPRATEHEIGHT").Value
            ' PicLeft is stored here as read and multiplied by 15 just before the picture is
            ' drawn, so a stored 20 moves the picture 300 twips right of its base X. The
            ' multiplied value is written back into PicLeft itself rather than into a separate
            ' variable.
            PicLeft = Rs29.Fields("PICPLEFT").Value
            ' PicTop is read with the other settings, while the picture's Y in both drawing paths
            ' below comes from CY plus 400 twips.
            PicTop = Rs29.Fields("PICPTOP").Value
            ' The first match wins: BMP, then PNG, then JPG. Dir returns an empty string when the
            ' file does not exist.
            If Trim(Dir("C:\TOPEXP\PIQTSIGN.BMP")) <> "" Then
                PicFileName = "C:\TOPEXP\PIQTSIGN.BMP"
                HavePic = "Y"
            Else
                If Trim(Dir("C:\TOPEXP\PIQTSIGN.PNG")) <> "" Then
                    PicFileName = "C:\TOPEXP\PIQTSIGN.PNG"
                    HavePic = "Y"
                Else
                    If Trim(Dir("C:\TOPEXP\PIQTSIGN.JPG")) <> "" Then
                        PicFileName = "C:\TOPEXP\PIQTSIGN.JPG"
                        HavePic = "Y"
                    End If
                End If
            End If
            ' The recordset and connection are closed only when the record was found; RsOp29 = "N"
            ' records that they are closed.
            Rs29.Close()
            Conn29.Close()
            RsOp29 = "N"
        End If
        '*****************************************************************************************
        Dim xMLen As Object = 0
        ' QTPRNT and QTMAIL print only the signature picture here, with no totals, marks or
        ' remarks.
        If ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Then
            ' Without a found image file, the QTPRNT and QTMAIL path prints nothing more in this
            ' method and leaves CY, PAGEREST and Pag as they came in.
            If HavePic = "Y" Then
                ' The Bitmap is opened from the path chosen by the BMP, PNG, JPG search. A file
                ' that exists but cannot be read as an image makes this constructor throw.
                Dim DimPic As System.Drawing.Bitmap = New System.Drawing.Bitmap(PicFileName)
                ' Pixels become twips at 15 per pixel, so a 200 x 80 image becomes 3000 x 1200
                ' twips before PicRateW and PicrateH scale it.
                PicHeight = DimPic.Height * 15
                PicWidth = DimPic.Width * 15
                ' With a stored PicLeft of 10, the left edge lands at 5686.5 + 150 = 5836.5 twips.
                ' The height and width are not yet scaled by the rates at this point; that happens
                ' in the PaintPicture call.
                PicLeft = PicLeft * 15       '### 080725
                ' Fixed X of 10166.5 - 4480 = 5686.5 twips; Y is 400 twips below CY.
                Printer.CurrentX = 10166.5 - 4480
                Printer.CurrentY = CY + 400

                ' A 3000 x 1200 twip image with PicRateW 0.5 and PicrateH 1 draws 1500 twips wide
                ' and 1200 tall, with its top at CY + 400. CY and PAGEREST are not moved after the
                ' picture.
                Printer.PaintPicture(DimPic, Printer.CurrentX + PicLeft, Printer.CurrentY, PicWidth * PicRateW, PicHeight * PicrateH)

            End If
        Else
            ' The first TOTAL fits with exactly one line left (>=); every later line in this
            ' method needs more than one line left (>).
            If PAGEREST >= LINH Then
                ' OTEXPN "N" shows MTERM, otherwise MPTERM. The line is right-aligned to end
                ' EaMLen + 2 twips left of FldPnt8: with FldPnt8 10000, EaMLen 500 and a text 2000
                ' twips wide, X is 7498.
                If OTEXPN = "N" Then
                    ' xFont is rebuilt at FONTSZ before each measurement so that the width used
                    ' for right alignment matches the current size. Only the measurement font is
                    ' set here, not the printer font.
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' "##,###,##0.00" shows a TAMT of 1234567.8 as 1,234,567.80. MDLR is placed
                    ' directly before the number with no space, and the dots and spaces are part
                    ' of the measured width.
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    ' MeasureString returns pixels; times 15 gives twips at 96 pixels per inch.
                    ' xFont has to match the printer font or the right alignment drifts.
                    Printer.CurrentX = FldPnt8 - 2 - EaMLen - g.MeasureString(OMK, xFont).Width * 15
                    ' The 50-twip drop lowers the TOTAL text within its line. CY still advances by
                    ' a full LINH afterwards, so the drop does not add to the space taken.
                    Printer.CurrentY = CY + 50      '###@152 21
                    ' When TOPRINT is "N" nothing is drawn, but CY, PAGEREST and Pag still advance
                    ' as if printing, so page breaks and page numbers of selected pages match a
                    ' full print.
                    If TOPRINT = "Y" Then
                        ' The printed text is built again here rather than taken from OMK, so any
                        ' change to the TOTAL wording has to be made in both strings, or the
                        ' measured width and the printed text will differ.
                        Printer.Print("TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                    End If
                Else
                    ' Any OTEXPN other than "N", blank and "Y" included, takes this branch and
                    ' names MPTERM in the TOTAL line.
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                    Printer.CurrentY = CY + 50     '###@152 21
                    If TOPRINT = "Y" Then
                        Printer.Print("TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                    End If
                End If
                ' PAGEREST and CY always move by the same amount, so PAGEREST stays the space left
                ' below CY.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                ' This page break is the same sequence used by every step below. It prints the
                ' continuation note 10 twips below CY at the left field, ejects the page when
                ' printing, counts the page, resets the position and space, chooses TOPRINT for
                ' the new page, then calls EngTitle.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                    Printer.NewPage()
                End If
                ' Pag counts every page, printed or not, so page numbers in the continuation notes
                ' and the Text57 comparison stay the same as in a full print.
                Pag = Pag + 1
                ' CX 300 and CY 400 put the pen back at the start of a fresh page. PAGEREST
                ' becomes a full PAGEHIGH, so PAGEREST and CY again describe the same page.
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                '****** Print Rear Side *******
                If OptPage1.Checked Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                '******************************
                MTIT = "2"
                EngTitle()
                If OTEXPN = "N" Then
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                    Printer.CurrentY = CY + 50          '###@152 21
                    If TOPRINT = "Y" Then
                        Printer.Print("TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                    End If
                Else
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                    ' This path lowers the MPTERM total by 30 twips, while the other three TOTAL
                    ' paths use 50. The CY and PAGEREST steps after it are the same LINH.
                    Printer.CurrentY = CY + 30      '###@152 21
                    If TOPRINT = "Y" Then
                        Printer.Print("TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00"))
                    End If
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            ' Labels come from "Text1" & w, so w = 5 reads Text15 and w = 10 reads Text110.
            ' Amounts come from Text111 to Text116. A blank amount prints as 0.00; a non-numeric
            ' amount makes CDbl throw.
            For w = 5 To 10
                ' A row with a blank label is skipped whole, even if its amount box holds a
                ' number, and takes no vertical space, so filled rows close up on the page.
                If Trim(Controls("Text1" & w).Text) <> "" Then
                    ' "##,###,##0.00" prints 1234.5 as 1,234.50. The outer Trim drops spaces at
                    ' either end of the whole line.
                    VOTP1 = Trim(Controls("Text1" & w).Text & "..... + " & ExpTableStru.MDLR & Trim(Format(If(Trim(Controls("Text1" & CInt(w + 6)).Text) = "", 0, CDbl(Controls("Text1" & CInt(w + 6)).Text)), "##,###,##0.00")))
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' Measured before the space check, so a line that moves to the next page still
                    ' widens the rule.
                    If (g.MeasureString(VOTP1, xFont).Width * 15) > xMLen Then xMLen = g.MeasureString(VOTP1, xFont).Width * 15
                    ' More than one line must remain here. With LINH 240 and PAGEREST exactly 240,
                    ' the line moves to the next page instead of printing.
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, xFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(VOTP1)
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        '****** Print Rear Side *******

                        If OptPage1.Checked Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        '******************************
                        MTIT = "2"
                        EngTitle()
                        ' The same VOTP1 text is printed on the new page, so a line that did not
                        ' fit is not lost.
                        xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, xFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(VOTP1)
                        End If
                        ' The retried line is counted against the new page, so PAGEREST there
                        ' starts from PAGEHIGH minus whatever the title took, then loses one more
                        ' LINH.
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' + binds tighter than &, so "Text1" & w + 6 names Text123 to Text128. For w = 17 the
            ' label is Text117 and the amount Text123.
            For w = 17 To 22
                ' Deduction labels are Text117 to Text122. A blank label skips the row and takes
                ' no space, as in the additions.
                If Trim(Controls("Text1" & w).Text) <> "" Then
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' Only the "- " in the text marks a deduction; the amounts listed here are not
                    ' summed in this method.
                    VOTP1 = Trim(Controls("Text1" & w).Text & "..... - " & ExpTableStru.MDLR & Trim(Format(CDbl(Controls("Text1" & w + 6).Text), "##,###,##0.00")))
                    ' Deductions widen the same xMLen as the additions, so the rule above FINAL
                    ' TOTAL spans the widest line of both lists.
                    If (g.MeasureString(VOTP1, xFont).Width * 15) > xMLen Then xMLen = g.MeasureString(VOTP1, xFont).Width * 15
                    If PAGEREST > LINH Then    '*** 071207
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, xFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(VOTP1)
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        '****** Print Rear Side *******
                        If OptPage1.Checked Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        '******************************
                        MTIT = "2"
                        EngTitle()
                        xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, xFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(VOTP1)
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' OTEXPN "Y" adds a rule and a FINAL TOTAL under the additions and deductions. The
            ' rule runs from the widest of those lines (xMLen) to FldPnt8. With none filled, xMLen
            ' is 0 and the rule covers only the EaMLen + 2 margin. It takes 14 twips, not a full
            ' line.
            If OTEXPN = "Y" Then
                ' The rule takes only 14 twips but still asks for more than one full line. When
                ' that is not left, it moves to a new page and is drawn just under the title.
                If PAGEREST > LINH Then
                    ' With FldPnt8 10000, EaMLen 500 and xMLen 2400, the rule runs from 7098 to
                    ' 10000, 10 twips below CY.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - xMLen
                    Printer.CurrentY = CY         '###@152 23
                    CX = Printer.CurrentX         '###@152 06
                    If TOPRINT = "Y" Then
                        ' Printer.Line draws from (CX, CY + 10) to (FldPnt8, CY + 10). Color is
                        ' left out, and the two False arguments mean no box and no fill, so a
                        ' single horizontal line is drawn.
                        Printer.Line((CX), (CY) + (10), (FldPnt8), (CY) + (10), , False, False) '###@152 04, 20
                    End If
                    PAGEREST = PAGEREST - 14        '###@152 06
                    CY = CY + 14                  '###@152 06
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    '****** Print Rear Side *******
                    If OptPage1.Checked Then
                        If Pag >= Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        If OptPage2.Checked Then
                            If Pag = Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    '******************************
                    MTIT = "2"
                    EngTitle()
                    ' On the new page the rule keeps the same start and length, since xMLen,
                    ' EaMLen and FldPnt8 are unchanged by the break.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - xMLen
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then
                        Printer.Line((CX), (CY) + (10), (FldPnt8), (CY) + (10), , False, False)
                    End If
                    PAGEREST = PAGEREST - 14
                    CY = CY + 14
                End If
                ' FINAL TOTAL makes its own space check after the rule, so the rule can end one
                ' page and the final total start the next.
                If PAGEREST > LINH Then     '***** 080527
                    ' The final total is TAMT + OTAMT as they stand when this method runs.
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    ' FINAL TOTAL names MTERM on both page paths, while the TOTAL line above named
                    ' MPTERM whenever OTEXPN was not "N". With OTEXPN "Y", the two lines therefore
                    ' show different terms fields.
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    ' With TAMT 1000 and OTAMT 250.5 the amount reads 1,250.50. Like the other
                    ' totals, it is right-aligned to end EaMLen + 2 twips left of FldPnt8.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then
                        Printer.Print(OMK)
                    End If
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    CX = 300
                    CY = 400
                    PAGEREST = PAGEHIGH
                    '****** Print Rear Side *******
                    If OptPage1.Checked Then
                        If Pag >= Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        If OptPage2.Checked Then
                            If Pag = Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    '******************************
                    MTIT = "2"
                    EngTitle()
                    xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                    Printer.CurrentY = CY
                    ' CX is set on this path only; the double-line step below works out CX again
                    ' from OMK before it draws.
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then
                        Printer.Print(OMK)
                    End If
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
            ' Width comes from OMK. Here OMK still holds the FINAL TOTAL text when OTEXPN = "Y"
            ' and the TOTAL text otherwise, so assigning OMK in between moves where the double
            ' line starts. The two rules sit 30 and 100 twips below CY and start 100 twips left of
            ' the text.
            If PAGEREST > LINH Then
                xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                '*** Double Line 
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                Printer.CurrentY = CY
                ' With a 2000-twip OMK, FldPnt8 10000 and EaMLen 500, CX is 10000 - 502 - 2000 -
                ' 100 = 7398. The rules therefore reach 100 twips past the left edge of the total
                ' text.
                CX = Printer.CurrentX - 100
                ' The rules end at FldPnt8, which is EaMLen + 2 twips right of where the amounts
                ' end, so they also cover that margin.
                TX = FldPnt8
                ' FontBold stays True until it is reset after the measurement line, so the
                ' measurement text prints bold.
                Printer.FontBold = True
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY + 30, TX, CY + 30, , , False)
                    Printer.Line(CX, CY + 100, TX, CY + 100, , , False)
                End If
                ' The double line takes a full LINH even though both rules fall within the first
                ' 100 twips below CY.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                ' When a full line is not left, the double line moves to the new page. Its X is
                ' worked out again from the same OMK after the title, so the rules keep their
                ' width.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1
                CX = 300
                CY = 400
                PAGEREST = PAGEHIGH
                '****** Print Rear Side *******
                If OptPage1.Checked Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                '******************************
                MTIT = "2"
                EngTitle()
                xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, xFont).Width * 15
                Printer.CurrentY = CY
                CX = Printer.CurrentX - 100
                TX = FldPnt8
                Printer.FontBold = True
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY + 30, TX, CY + 30, , , False)
                    Printer.Line(CX, CY + 100, TX, CY + 100, , , False)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            '******* TOTAL Measurement
            If ExpTableStru.FRTCAC = "2" Then
                ' "#####0.00" prints a TTMEA of 12.5 as 12.50, and "########0.00" prints a TTGW of
                ' 1500 as 1500.00. Neither format has a thousands separator.
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE METER" & "   " & _
                    "AND" & "   " & "TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "  '***04/04/15
            Else
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE FEET" & "   " & _
                    "AND" & "   " & "TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "  '***04/04/15
            End If
            ' Takes two lines, the text and a blank line after it, so more than 2 * LINH must
            ' remain.
            If PAGEREST > LINH * 2 Then
                ' This line starts at the left field rather than being right-aligned like the
                ' totals, and it prints bold because bold is still on from the double line.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - (LINH * 2)
                CY = CY + (LINH * 2)
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                '****** Print Rear Side *******
                If OptPage1.Checked Then
                    If Pag >= Text57.Text Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    If OptPage2.Checked Then
                        If Pag = Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                End If
                MTIT = "2"
                EngTitle()
                '************
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY
                If TOPRINT = "Y" Then
                    Printer.Print(OMK)
                End If
                PAGEREST = PAGEREST - (LINH * 2)
                CY = CY + (LINH * 2)
            End If

            ' Resets the bold left on by the double line and recreates xFont so the measured
            ' indents below match the printed font.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ) '*** 161007
            ' The ten mark rows are read by index. Empty rows take no space, so the filled rows
            ' print one after another.
            For T = 0 To 9
                ' Row T reads shipping mark Text1(T+29) and side mark Text1(T+39), that is Text129
                ' to Text138 and Text139 to Text148. A row prints if either side is filled.
                If Trim(Controls("Text1" & CInt(T + 29)).Text) <> "" Or _
                    Trim(Controls("Text1" & CInt(T + 39)).Text) <> "" Then
                    ' Each mark row needs more than one line free. On a break, the row is printed
                    ' after the title with the same label and indent rule.
                    If PAGEREST > LINH Then
                        ' The labels print only on row 0, and later rows are indented by the label
                        ' width so they line up under the text. If row 0 is blank, no labels print
                        ' at all. The indent measures each label with one trailing space, while
                        ' the printed label has two.
                        If T = 0 Then
                            ' Shipping marks start at FldPnt1 and side marks at FldPnt5 on the
                            ' same CY, so the two columns share each row and a long shipping mark
                            ' can run into the side mark column.
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("SHIPPING MARK:  " + Controls("Text1" & CInt(T + 29)).Text)
                            End If
                            Printer.CurrentX = FldPnt5
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("SIDE MARK:  " + Controls("Text1" & CInt(T + 39)).Text)
                            End If
                        Else
                            ' If "SHIPPING MARK: " measures 1500 twips, rows 1 to 9 start at
                            ' FldPnt1 + 1500. The side column is indented from FldPnt5 the same
                            ' way.
                            Printer.CurrentX = FldPnt1 + (g.MeasureString("SHIPPING MARK: ", xFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(Controls("Text1" & CInt(T + 29)).Text)
                            End If
                            Printer.CurrentX = FldPnt5 + (g.MeasureString("SIDE MARK: ", xFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(Controls("Text1" & CInt(T + 39)).Text)
                            End If
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        '****** Print Rear Side *******
                        If OptPage1.Checked Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        '******************************
                        MTIT = "2"
                        EngTitle()
                        '****
                        xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        ' If the break falls on row 0, both labels print on the new page. On a
                        ' later row only the indented text prints there, and no labels are
                        ' repeated.
                        If T = 0 Then
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("SHIPPING MARK:  " + Controls("Text1" & CInt(T + 29)).Text)
                            End If
                            Printer.CurrentX = FldPnt5
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("SIDE MARK:  " + Controls("Text1" & CInt(T + 39)).Text)
                            End If
                        Else
                            Printer.CurrentX = FldPnt1 + (g.MeasureString("SHIPPING MARK: ", xFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(Controls("Text1" & CInt(T + 29)).Text)
                            End If
                            Printer.CurrentX = FldPnt5 + (g.MeasureString("SIDE MARK: ", xFont).Width * 15)
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(Controls("Text1" & CInt(T + 39)).Text)
                            End If
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' The font settings are set again after the marks, so the remarks start from Times New
            ' Roman at FONTSZ, not bold, even after a page break inside the marks.
            Printer.FontName = "TIMES NEW ROMAN"
            Printer.FontSize = FONTSZ
            Printer.FontBold = False
            xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ) '*** 161007

            ' The heading needs a 1.1-line gap plus one line, so more than 2.1 lines must remain.
            ' With LINH 240 the gap is 264 twips and more than 504 must be left.
            If Trim(Text149.Text) <> "" Then
                If PAGEREST > LINH * 2.1 Then
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + LINH * 0.1
                    If TOPRINT = "Y" Then       '*** 110312
                        ' The blank print happens only on a printed page, but the gap is taken
                        ' from CY and PAGEREST either way.
                        Printer.Print("")
                    End If
                    PAGEREST = PAGEREST - LINH - (LINH * 0.1)
                    CY = CY + LINH + (LINH * 0.1)
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' Underline is on only for the heading and is turned off right after it, so
                    ' the remark lines print plain.
                    Printer.FontUnderline = True
                    If TOPRINT = "Y" Then
                        Printer.Print("REMARKS")
                    End If
                    Printer.FontUnderline = False
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    '****** Print Rear Side *******
                    If OptPage1.Checked Then
                        If Pag >= Text57.Text Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        If OptPage2.Checked Then
                            If Pag = Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y"
                        End If
                    End If
                    MTIT = "2"
                    EngTitle()
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY
                    ' On the new page the gap and heading are drawn only when the page is printed,
                    ' but their space is taken either way. One further line is taken afterwards.
                    If TOPRINT = "Y" Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + LINH * 0.1
                        If TOPRINT = "Y" Then       '*** 110312
                            Printer.Print("")
                        End If
                        PAGEREST = PAGEREST - LINH - (LINH * 0.1)
                        CY = CY + LINH + (LINH * 0.1)
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        Printer.FontUnderline = True
                        If TOPRINT = "Y" Then
                            Printer.Print("REMARKS")
                        End If
                        Printer.FontUnderline = False
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH                      '*** 161007
                    Else
                        ' When the new page is not printed, CY and PAGEREST still move by the same
                        ' 2.1 lines the printed path takes, which keeps later page breaks in step
                        ' with a full print.
                        PAGEREST = PAGEREST - LINH - (LINH * 0.1) - LINH
                        CY = CY + LINH + (LINH * 0.1) + LINH
                    End If
                    ' With LINH 240, the new-page path takes 264 + 240 + 240 = 744 twips in all,
                    ' against 504 on the same-page path.
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If

            ' X + 16 is added before the concatenation, so X = 33 to 72 reads Text149 to Text188.
            ' Text149 is both the first remark line and the test for the REMARKS heading. Blank
            ' lines are skipped rather than left as gaps. Each box's own font on the form is also
            ' set to Times New Roman FONTSZ.
            For X = 33 To 72
                Controls("Text1" & X + 16).Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                Printer.FontName = "TIMES NEW ROMAN"
                If Trim(Controls("Text1" & X + 16).Text) <> "" Then
                    ' Each remark needs more than one line free. It prints at FldPnt1 as a single
                    ' Print line per text box.
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            Printer.Print(Controls("Text1" & X + 16).Text)
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        '****** Print Rear Side *******
                        If OptPage1.Checked Then
                            If Pag >= Text57.Text Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            If OptPage2.Checked Then
                                If Pag = Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                TOPRINT = "Y"
                            End If
                        End If
                        '******************************
                        MTIT = "2"
                        EngTitle()
                        Controls("Text1" & X + 16).Font = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then
                            ' The remark that did not fit prints first on the new page, so no
                            ' remark line is dropped at a break.
                            Printer.Print(Controls("Text1" & X + 16).Text)
                        End If
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next

            ' The picture is placed at X 300 + PicLeft, 400 twips below CY, with no space check,
            ' and CY is not advanced after it.
            If HavePic = "Y" Then
                ' This path is taken for every case type whenever a file was found, and in that
                ' case no two-party signature block prints.
                Dim DimPic1 As System.Drawing.Bitmap = New System.Drawing.Bitmap(PicFileName)
                ' ScaleMode 1 sets the printer to twips, the unit all positions here use.
                Printer.ScaleMode = 1
                ' Height is divided by 0.891, so 100 pixels give about 1683 twips instead of 1500;
                ' width stays at 15 twips per pixel.
                PicHeight = DimPic1.Height * 15 / 0.891
                PicWidth = DimPic1.Width * 15
                ' PicLeft is converted by the same factor of 15 as the picture size.
                PicLeft = PicLeft * 15
                ' X starts at 300, the same left start a fresh page uses. With CY at 5000, the
                ' picture's top lands at 5400 twips.
                Printer.CurrentX = 300
                Printer.CurrentY = CY + 400
                ' A 100-pixel-tall image with PicrateH 0.5 draws about 1683 * 0.5 = 842 twips
                ' tall, while its width uses the plain 15 twips per pixel times PicRateW.
                Printer.PaintPicture(DimPic1, Printer.CurrentX + PicLeft, Printer.CurrentY, PicWidth * PicRateW, PicHeight * PicrateH)
            Else
                ' For STA, STB and STM the two-party block prints only when OptSign0 is checked;
                ' other case types always get it. At least one of the two names must be non-blank.
                If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                    ' For STA, STB and STM with OptSign0 unchecked, nothing further prints after
                    ' the remarks.
                    If OptSign0.Checked Then
                        If Trim(ExpTableStru.CSTMNAME) <> "" Or Trim(OURCO) <> "" Then
                            ' Needs 8 lines free. The block moves CY by 7 * LINH + 10 twips and
                            ' does not reduce PAGEREST.
                            If PAGEREST >= LINH * 8 Then
                                xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                                ' The side margin VOTP1 is one sixth of what remains of a
                                ' 10773-twip line after both names, and never below 0. Names of
                                ' 3000 and 2400 twips give (10773 - 5400) / 6 = 895.5.
                                If (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6 > 0 Then
                                    VOTP1 = (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6
                                Else
                                    VOTP1 = 0
                                End If
                                ' The label width is written to Text610 on the form; this method
                                ' does not read it back.
                                Text610.Text = (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                                ' The left column starts VOTP1 in from FldPnt1 and the right
                                ' column ends VOTP1 in from FldPnt8, so both parties get the same
                                ' side margin.
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("")
                                End If
                                ' The block is 1 + 1 + 4 lines, a 10-twip drop and a last line,
                                ' giving 7 * LINH + 10. With LINH 240 that is 1690 twips, inside
                                ' the 1920 the space check asks for.
                                CY = CY + LINH
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    ' The customer name goes on the left and our company name on
                                    ' the right of the same line, both at this CY.
                                    Printer.Print(ExpTableStru.CSTMNAME)
                                End If
                                ' Our company name is placed so that it and the label below end at
                                ' FldPnt8 - VOTP1, using the wider of OURCO and "AUTHORIZED
                                ' SIGNATURE".
                                If g.MeasureString(OURCO, xFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15 Then
                                    ' With OURCO 3000 twips wide and VOTP1 at 895.5, our name
                                    ' starts at FldPnt8 - 3895.5 and ends at FldPnt8 - 895.5.
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print(OURCO)
                                End If
                                CY = CY + LINH
                                ' Four blank lines leave room to sign above the rules.
                                For z = 3 To 6
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then
                                        Printer.Print("")
                                    End If
                                    CY = CY + LINH
                                Next
                                If TOPRINT = "Y" Then
                                    ' Each rule is as long as the wider of its party name and the
                                    ' label; the left one is 10 twips longer.
                                    If g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                        ' With the customer name at 2400 twips and the label at
                                        ' 2600, the left rule runs from FldPnt1 + VOTP1 for 2610
                                        ' twips.
                                        Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15)), CY, , , False)
                                    Else
                                        Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)), CY, , , False)
                                    End If
                                    If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                        ' The right rule ends at FldPnt8 - VOTP1, flush with the
                                        ' right edge of our name and label above and below it.
                                        Printer.Line(FldPnt8 - (g.MeasureString(OURCO, xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                    Else
                                        Printer.Line(FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                    End If
                                End If
                                ' Drops the label 10 twips so it clears the rule.
                                CY = CY + 10 '*** 120530
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    ' Both labels print on one line. The left label sits under the
                                    ' customer name, and the right label uses the same X rule as
                                    ' OURCO.
                                    Printer.Print("AUTHORIZED SIGNATURE")
                                End If
                                If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("AUTHORIZED SIGNATURE")
                                End If
                                ' After the block, CY stands one line below the labels, while
                                ' PAGEREST is unchanged by it.
                                CY = CY + LINH
                            Else
                                ' When the block does not fit, it moves whole to the next page.
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY + 10
                                If TOPRINT = "Y" Then
                                    Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                                    Printer.NewPage()
                                End If
                                Pag = Pag + 1
                                CX = 300
                                CY = 400
                                PAGEREST = PAGEHIGH
                                '****** Print Rear Side *******
                                If OptPage1.Checked Then
                                    If Pag >= Text57.Text Then
                                        TOPRINT = "Y"
                                    Else
                                        TOPRINT = "N"
                                    End If
                                Else
                                    If OptPage2.Checked Then
                                        If Pag = Text57.Text Then
                                            TOPRINT = "Y"
                                        Else
                                            TOPRINT = "N"
                                        End If
                                    Else
                                        TOPRINT = "Y"
                                    End If
                                End If
                                '******************************
                                MTIT = "2"
                                EngTitle()
                                ' On the new page, VOTP1 and the label width are measured again
                                ' with a fresh xFont before the same block prints from the top.
                                xFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                                If (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6 > 0 Then
                                    VOTP1 = (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6
                                Else
                                    VOTP1 = 0
                                End If
                                Text610.Text = (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("")
                                End If
                                CY = CY + LINH
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print(ExpTableStru.CSTMNAME)
                                End If
                                If g.MeasureString(OURCO, xFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15 Then
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print(OURCO)
                                End If
                                CY = CY + LINH
                                For z = 3 To 6
                                    Printer.CurrentX = FldPnt1
                                    Printer.CurrentY = CY
                                    If TOPRINT = "Y" Then
                                        Printer.Print("")
                                    End If
                                    CY = CY + LINH
                                Next
                                If TOPRINT = "Y" Then
                                    If g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                        Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15)), CY, , , False)
                                    Else
                                        Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)), CY, , , False)
                                    End If
                                    If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                        Printer.Line(FldPnt8 - (g.MeasureString(OURCO, xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                    Else
                                        Printer.Line(FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                    End If
                                End If
                                CY = CY + 10 '*** 120530
                                Printer.CurrentX = FldPnt1 + VOTP1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("AUTHORIZED SIGNATURE")
                                End If
                                If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                                Else
                                    Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                                End If
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("AUTHORIZED SIGNATURE")
                                End If
                                CY = CY + LINH
                            End If
                        End If
                    End If
                Else
                    If Trim(ExpTableStru.CSTMNAME) <> "" Or Trim(OURCO) <> "" Then
                        If PAGEREST >= LINH * 8 Then
                            ' xFont here is still the Times New Roman FONTSZ font set after the
                            ' marks, so it is not recreated in this branch.
                            If (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6 > 0 Then
                                VOTP1 = (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6
                            Else
                                VOTP1 = 0
                            End If
                            Text610.Text = (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("")
                            End If
                            CY = CY + LINH
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(ExpTableStru.CSTMNAME)
                            End If
                            If g.MeasureString(OURCO, xFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15 Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(OURCO)
                            End If
                            CY = CY + LINH
                            For z = 3 To 6
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("")
                                End If
                                CY = CY + LINH
                            Next
                            If TOPRINT = "Y" Then
                                If g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                    Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15)), CY, , , False)
                                Else
                                    Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)), CY, , , False)
                                End If
                                If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                    Printer.Line(FldPnt8 - (g.MeasureString(OURCO, xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                Else
                                    Printer.Line(FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                End If
                            End If
                            CY = CY + 10 '*** 120530
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("AUTHORIZED SIGNATURE")
                            End If
                            If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("AUTHORIZED SIGNATURE")
                            End If
                            CY = CY + LINH
                        Else
                            ' When eight lines are not free, the whole block goes to a new page
                            ' here, as it does in the STA, STB and STM branch.
                            Printer.CurrentX = FldPnt1
                            Printer.CurrentY = CY + 10
                            If TOPRINT = "Y" Then
                                Printer.Print("PAGE  " + Format(Pag, "####") + "    To be Continued")
                                Printer.NewPage()
                            End If
                            Pag = Pag + 1
                            CX = 300
                            CY = 400
                            PAGEREST = PAGEHIGH
                            '****** Print Rear Side *******
                            If OptPage1.Checked Then
                                If Pag >= Text57.Text Then
                                    TOPRINT = "Y"
                                Else
                                    TOPRINT = "N"
                                End If
                            Else
                                If OptPage2.Checked Then
                                    If Pag = Text57.Text Then
                                        TOPRINT = "Y"
                                    Else
                                        TOPRINT = "N"
                                    End If
                                Else
                                    TOPRINT = "Y"
                                End If
                            End If
                            '******************************
                            MTIT = "2"
                            EngTitle()
                            If (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6 > 0 Then
                                VOTP1 = (10773 - g.MeasureString(OURCO, xFont).Width * 15 - g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15) / 6
                            Else
                                VOTP1 = 0
                            End If
                            Text610.Text = (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("")
                            End If
                            CY = CY + LINH
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(ExpTableStru.CSTMNAME)
                            End If
                            If g.MeasureString(OURCO, xFont).Width * 15 >= g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15 Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print(OURCO)
                            End If
                            CY = CY + LINH
                            For z = 3 To 6
                                Printer.CurrentX = FldPnt1
                                Printer.CurrentY = CY
                                If TOPRINT = "Y" Then
                                    Printer.Print("")
                                End If
                                CY = CY + LINH
                            Next
                            If TOPRINT = "Y" Then
                                If g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                    Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString(ExpTableStru.CSTMNAME, xFont).Width * 15)), CY, , , False)
                                Else
                                    Printer.Line((FldPnt1 + VOTP1), (CY), (FldPnt1 + VOTP1 + 10 + (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)), CY, , , False)
                                End If
                                If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                    Printer.Line(FldPnt8 - (g.MeasureString(OURCO, xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                Else
                                    Printer.Line(FldPnt8 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) - VOTP1, (CY), FldPnt8 - VOTP1, CY, , , False)
                                End If
                            End If
                            CY = CY + 10 '*** 120530
                            Printer.CurrentX = FldPnt1 + VOTP1
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("AUTHORIZED SIGNATURE")
                            End If
                            If g.MeasureString(OURCO, xFont).Width * 15 >= (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15) Then
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString(OURCO, xFont).Width * 15)
                            Else
                                Printer.CurrentX = FldPnt8 - VOTP1 - (g.MeasureString("AUTHORIZED SIGNATURE", xFont).Width * 15)
                            End If
                            Printer.CurrentY = CY
                            If TOPRINT = "Y" Then
                                Printer.Print("AUTHORIZED SIGNATURE")
                            End If
                            ' The method ends here without calling NewPage or EndDoc on the
                            ' Printer.
                            CY = CY + LINH
                        End If
                    End If
                End If
            End If

        End If
    End Sub

End Class
