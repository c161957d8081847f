' Prints the closing totals section of the document and then a signature area, using form fields
' and shared print state. CY is the vertical print position, PAGEREST the space left on the page
' and LINH the line height. Before each row or block, the code checks PAGEREST; when space is
' short it runs the same page-break sequence. That sequence prints a continuation footer,
' increments Pag, resets PAGEREST to PAGEHIGH, recomputes TOPRINT from the page-range options and
' calls EngTitle with MTIT set to "2". TOPRINT gates every Print, NewPage and Line call, so pages
' outside the chosen range are still laid out and counted but produce no output. After the totals,
' InvP2 runs, and then either a signature image or a typed company block is placed.
Partial Public Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form
    Public Sub InvP3()
        ' PicFileName and HavePic are cleared first so a picture found on an earlier run does not
        ' carry over. Dir is then tried for BMP, PNG and JPG in that order, and the first match
        ' wins: if both the BMP and the JPG exist, the BMP is used.
        PicFileName = ""
        HavePic = ""
        If Trim(Dir("C:\TOPEXP\PKINSIGN.BMP")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.BMP"
            HavePic = "Y"
        ElseIf Trim(Dir("C:\TOPEXP\PKINSIGN.PNG")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.PNG"
            HavePic = "Y"
        ElseIf Trim(Dir("C:\TOPEXP\PKINSIGN.JPG")) <> "" Then
            PicFileName = "C:\TOPEXP\PKINSIGN.JPG"
            HavePic = "Y"
        End If
        ' MaxLen holds the widest charge or deduction row measured below. It stays 0 when no such
        ' row is filled, and it sets where the rule under those rows starts. It is typed Object,
        ' so its comparisons are late-bound.
        Dim MaxLen As Object = 0
        ' With PRTFORM "PRCPRT" the whole totals, charges, rule and underline section is skipped.
        ' Only two lines of space are reserved before InvP2 and the signature area.
        If PRTFORM = "PRCPRT" Then
            CY = CY + LINH * 2
            PAGEREST = PAGEREST - LINH * 2
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Printer.FontSize = FONTSZ
            ' The TOTAL line needs at least one line height left (>=). The rows after it need
            ' strictly more than LINH, so with exactly LINH left they move to a new page.
            If PAGEREST >= LINH Then
                '非全額內含
                If OTEXPN = "N" Then
                    ' OTEXPN "N" labels the total with MTERM and the other branch uses MPTERM;
                    ' both print TAMT. For example, TAMT 12345.6 formats as 12,345.60.
                    OMK = "TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                    ' Right-aligns the text: its measured width times 15 is subtracted from
                    ' FldPnt8 - 2 - EaMLen, so the string ends at that point whatever its length.
                    ' OMK keeps the string, and the double underline later measures it when OTEXPN
                    ' is not "Y".
                    Printer.CurrentX = FldPnt8 - 2 - EaMLen - g.MeasureString(OMK, XFont).Width * 15
                    Printer.CurrentY = CY + 50
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
                Else
                    '印全額內含於表尾
                    OMK = "TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                    Printer.CurrentY = CY + 50
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
                End If
                ' Both PAGEREST and CY move by one LINH, keeping the space left on the page in
                ' step with the print position.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                ' Page break: the footer and NewPage are emitted only while the current page is
                ' being printed. Pag always advances, so later page numbers match those of a full
                ' print run.
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                ' Sets TOPRINT for the new page. OptPage1 prints from page Text57 onward, OptPage2
                ' prints only that page, and with neither checked every page prints. For example,
                ' with Text57 = 3, OptPage1 suppresses pages 1 and 2, while OptPage2 prints only
                ' page 3. CDbl throws if Text57 is not numeric.
                If OptPage1.Checked = True Then
                    If Pag >= CDbl(Text57.Text) Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                ElseIf OptPage2.Checked = True Then
                    If Pag = CDbl(Text57.Text) Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    TOPRINT = "Y"
                End If
                ' MTIT is set to "2" before EngTitle, and the same pair follows every page break
                ' in this method.
                MTIT = "2"
                EngTitle()
                ' XFont is rebuilt at FONTSZ after EngTitle so the right-alignment below measures
                ' with the body font again.
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                If OTEXPN = "N" Then
                    OMK = "TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                    Printer.CurrentY = CY + 50
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
                Else
                    '印全額內含於表尾
                    OMK = "TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                    Printer.CurrentY = CY + 30
                    If TOPRINT = "Y" Then Printer.Print("TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00"))
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
            '加付款方式**************************************

            For BN As Integer = 1 To 6
                ' Added charges come in label and amount pairs. BN = 1 reads Text877 and Text878,
                ' BN = 3 reads Text881 and Text882 (3*2-1+76 = 81), and BN = 6 reads Text887 and
                ' Text888. A blank label skips the row. A blank or non-numeric amount prints 0.00, as
                ' it is saved.
                If Trim(Me.Controls("Text8" & (BN * 2 - 1 + 76)).Text) <> "" Then
                    ' Each row is the label, "..... + ", MDLR and the formatted amount. For
                    ' example, a label Freight with amount 1500 gives Freight..... + followed by
                    ' MDLR and 1,500.00.
                    VOTP1 = Trim(Me.Controls("Text8" & (BN * 2 - 1 + 76)).Text) & "..... + " & MDLR & Trim(Format(If(IsNumeric(Me.Controls("Text8" & (BN * 2 - 1 + 77)).Text), CDbl(Me.Controls("Text8" & (BN * 2 - 1 + 77)).Text), 0), "##,###,##0.00"))
                    ' MaxLen is updated before the page check, so a row that lands on a new page
                    ' still widens the rule drawn later.
                    If g.MeasureString(VOTP1, XFont).Width * 15 > MaxLen Then MaxLen = g.MeasureString(VOTP1, XFont).Width * 15
                    ' A strict comparison: with exactly one line left, the row moves to the next
                    ' page.
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, XFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        ' After the break, the same VOTP1 row is printed on the new page at the
                        ' current CY, so the row is not dropped.
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= CDbl(Text57.Text) Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        ElseIf OptPage2.Checked = True Then
                            If Pag = CDbl(Text57.Text) Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y"
                        End If
                        MTIT = "2"
                        EngTitle()
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, XFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next
            '加付款方式****************************************
            For BN As Integer = 1 To 6
                ' Deductions mirror the charges loop with offset 88: BN = 1 reads Text889 and
                ' Text890, and BN = 2 reads Text891 and Text892. Rows print with "..... - ", skip
                ' on a blank label and also feed MaxLen.
                If Trim(Me.Controls("Text8" & (BN * 2 - 1 + 88)).Text) <> "" Then
                    VOTP1 = Trim(Me.Controls("Text8" & (BN * 2 - 1 + 88)).Text) & "..... - " & MDLR & Trim(Format(If(IsNumeric(Me.Controls("Text8" & (BN * 2 - 1 + 89)).Text), CDbl(Me.Controls("Text8" & (BN * 2 - 1 + 89)).Text), 0), "##,###,##0.00"))
                    If g.MeasureString(VOTP1, XFont).Width * 15 > MaxLen Then MaxLen = g.MeasureString(VOTP1, XFont).Width * 15
                    If PAGEREST > LINH Then
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, XFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    Else
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY + 10
                        If TOPRINT = "Y" Then
                            Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                            Printer.NewPage()
                        End If
                        Pag = Pag + 1
                        PAGEREST = PAGEHIGH
                        If OptPage1.Checked = True Then
                            If Pag >= CDbl(Text57.Text) Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        ElseIf OptPage2.Checked = True Then
                            If Pag = CDbl(Text57.Text) Then
                                TOPRINT = "Y"
                            Else
                                TOPRINT = "N"
                            End If
                        Else
                            TOPRINT = "Y"
                        End If
                        MTIT = "2"
                        EngTitle()
                        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                        Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(VOTP1, XFont).Width * 15
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(VOTP1)
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                    End If
                End If
            Next BN
            ' Only with OTEXPN "Y" does a thin rule and a grand or final total of TAMT + OTAMT
            ' follow the rows. Otherwise OMK still holds the TOTAL line for the underline below.
            If OTEXPN = "Y" Then
                '全額內含印於表尾***********************************************
                If PAGEREST > LINH Then
                    ' The rule starts MaxLen to the left of the right-alignment point, so it spans
                    ' the widest charge or deduction row, and it ends at FldPnt8. With no rows,
                    ' MaxLen is 0 and the rule starts at FldPnt8 - EaMLen - 2.
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - MaxLen
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then Printer.Line(CX, CY + 10, FldPnt8, CY + 10, -1)
                    '**DRAW LINE ON ABOVE OF P OR T
                    PAGEREST = PAGEREST - 14
                    CY = CY + 14
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= CDbl(Text57.Text) Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    ElseIf OptPage2.Checked = True Then
                        If Pag = CDbl(Text57.Text) Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                    MTIT = "2"
                    EngTitle()
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - MaxLen
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then Printer.Line(CX, CY + 10, FldPnt8, CY + 10, -1)
                    '**DRAW LINE ON ABOVE OF P OR T
                    PAGEREST = PAGEREST - 14
                    CY = CY + 14
                End If
                ' The total needs more than one line left; otherwise it is built and printed after
                ' a page break.
                If PAGEREST > LINH Then
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    ' The label depends on CaseType: "RT" prints GRAND TOTAL with MTERM, "STA",
                    ' "STB" and "STM" use Text876 as the label, and any other value prints FINAL
                    ' TOTAL. For example, TAMT 1000 and OTAMT 250.5 print 1,250.50.
                    If CaseType = "RT" Then
                        OMK = "GRAND TOTAL:  " & MTERM & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    ElseIf CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                        OMK = Trim(Text876.Text) & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    Else
                        OMK = "FINAL TOTAL:  " & MTERM & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    End If
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                Else
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= CDbl(Text57.Text) Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    ElseIf OptPage2.Checked = True Then
                        If Pag = CDbl(Text57.Text) Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                    MTIT = "2"
                    EngTitle()
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    If CaseType = "RT" Then
                        OMK = "GRAND TOTAL:  " & MTERM & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    ElseIf CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                        OMK = Trim(Text876.Text) & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    Else
                        OMK = "FINAL TOTAL:  " & MTERM & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    End If
                    Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                    Printer.CurrentY = CY
                    CX = Printer.CurrentX
                    If TOPRINT = "Y" Then Printer.Print(OMK)
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                End If
            End If
            '加橫線--------------------------------
            '判斷：(如信用卡後傳)
            '接OMK=GRAND TOTAL:
            If PAGEREST > LINH Then
                ' OMK is the total string built last: the grand or final total when OTEXPN is "Y",
                ' otherwise the TOTAL line. The underline starts 100 units left of where that text
                ' begins.
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                Printer.CurrentY = CY
                CX = Printer.CurrentX - 100
                '**DRAW LINE ON ABOVE OF P OR T
                TX = FldPnt8
                ' FontBold and DrawWidth 4 are set here and are not reset in this method, so they
                ' stay in effect for InvP2 and for the image path.
                Printer.FontBold = True
                Printer.DrawWidth = 4
                If TOPRINT = "Y" Then
                    ' Two rules at CY + 30 and CY + 100 form a double underline under the total,
                    ' both ending at FldPnt8, past the text's right end by EaMLen + 2.
                    Printer.Line(CX, CY + 30, TX, CY + 30, -1)
                    Printer.Line(CX, CY + 100, TX, CY + 100, -1)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                If OptPage1.Checked = True Then
                    If Pag >= CDbl(Text57.Text) Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                ElseIf OptPage2.Checked = True Then
                    If Pag = CDbl(Text57.Text) Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    TOPRINT = "Y"
                End If
                MTIT = "2"
                EngTitle()
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Printer.CurrentX = FldPnt8 - EaMLen - 2 - g.MeasureString(OMK, XFont).Width * 15
                Printer.CurrentY = CY
                CX = Printer.CurrentX - 100
                '**DRAW LINE ON ABOVE OF P OR T
                TX = FldPnt8
                Printer.FontBold = True
                Printer.DrawWidth = 4
                If TOPRINT = "Y" Then
                    Printer.Line(CX, CY + 30, TX, CY + 30, -1)
                    Printer.Line(CX, CY + 100, TX, CY + 100, -1)
                End If
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
            End If
        End If

        ' InvP2 runs on every path, including "PRCPRT", after the totals and before the signature
        ' area.
        InvP2()
        If HavePic = "Y" Then
            ' The image needs at least eight lines left. Otherwise a new page is started first;
            ' its heading is printed and TOPRINT follows the page selection.
            If PAGEREST >= LINH * 8 Then
                ' OldCY keeps the position before CaculatePictureSize is called, both here and
                ' after a page break.
                OldCY = CY
                CaculatePictureSize()
            Else
                Printer.CurrentX = FldPnt1
                Printer.CurrentY = CY + 10
                If TOPRINT = "Y" Then
                    Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                    Printer.NewPage()
                End If
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                If OptPage1.Checked = True Then
                    If Pag >= CDbl(Text57.Text) Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                ElseIf OptPage2.Checked = True Then
                    If Pag = CDbl(Text57.Text) Then
                        TOPRINT = "Y"
                    Else
                        TOPRINT = "N"
                    End If
                Else
                    TOPRINT = "Y"
                End If
                MTIT = "2"
                EngTitle()
                OldCY = CY
                CaculatePictureSize()
            End If
        Else
            ' With no image, CstmName and Text827 are cleared first, so the test below reduces to
            ' OURCO being non-blank; with OURCO blank nothing more prints.
            CstmName = ""
            Text827.Text = ""
            ' FldPnt11, the right edge of the typed signature block, is taken from FldPnt8.
            FldPnt11 = FldPnt8
            If Trim(Text827.Text) <> "" Or Trim(OURCO) <> "" Then
                ' The block prints in 11-point bold Times New Roman, and XFont matches so the
                ' measurements agree with the printed text.
                XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = True
                ' The typed block also needs eight lines left; otherwise it is laid out on a new
                ' page after the heading.
                If PAGEREST >= LINH * 8 Then
                    ' VOTP1 now holds a coordinate: the X at which OURCO would end flush with
                    ' FldPnt11, raised to at least the width of Text59. For example, FldPnt11
                    ' 10000 and OURCO 3000 wide give 7000; with Text59 2500 wide it stays 7000,
                    ' and the block starts at 7000 - 2000 = 5000. If OURCO is at least as wide as
                    ' FldPnt11, VOTP1 is the Text59 width.
                    If FldPnt11 - (g.MeasureString(OURCO, XFont).Width * 15) > 0 Then
                        VOTP1 = FldPnt11 - (g.MeasureString(OURCO, XFont).Width * 15)
                        If VOTP1 < (g.MeasureString(Trim(Text59.Text), XFont).Width * 15) Then
                            VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                        Else
                            VOTP1 = VOTP1
                        End If
                    Else
                        VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    End If

                    ' Text610 receives the measured Text59 width, converted to text.
                    Text610.Text = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    ' An empty Print at the block's start, then the company name one LINH lower at
                    ' the same X.
                    If TOPRINT = "Y" Then Printer.Print("")
                    CY = CY + LINH
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    Printer.FontBold = True
                    If TOPRINT = "Y" Then Printer.Print(OURCO)
                    '加其他公司章***************************************
                    CY = CY + LINH
                    ' Four blank lines (X = 3 to 6) leave room between the company name and the
                    ' rule, advancing CY by 4 * LINH.
                    For X As Integer = 3 To 6
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("")
                        CY = CY + LINH
                    Next
                    '加橫線
                    Printer.DrawWidth = 2
                    ' The rule runs from the block's left edge to FldPnt11 at DrawWidth 2. Text59
                    ' prints 10 units below it, and Text510 prints on the next line only when it
                    ' is non-blank.
                    If TOPRINT = "Y" Then Printer.Line(VOTP1 - 2000, CY, FldPnt11, CY, -1)
                    CY = CY + 10
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("")
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(Text59.Text)
                    CY = CY + LINH
                    If Trim(Text510.Text) <> "" Then
                        Printer.CurrentX = VOTP1 - 2000
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Text510.Text)
                        CY = CY + LINH
                    End If
                Else
                    ' The page break repeats the same layout after EngTitle; XFont is rebuilt at
                    ' 11 bold first so VOTP1 is measured with the block's font.
                    Printer.CurrentX = FldPnt1
                    Printer.CurrentY = CY + 10
                    If TOPRINT = "Y" Then
                        Printer.Print("PAGE  " & Format(Pag, "####") & "    " & "To be Continued")
                        Printer.NewPage()
                    End If
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    If OptPage1.Checked = True Then
                        If Pag >= CDbl(Text57.Text) Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    ElseIf OptPage2.Checked = True Then
                        If Pag = CDbl(Text57.Text) Then
                            TOPRINT = "Y"
                        Else
                            TOPRINT = "N"
                        End If
                    Else
                        TOPRINT = "Y"
                    End If
                    MTIT = "2"
                    EngTitle()
                    XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
                    If FldPnt11 - (g.MeasureString(OURCO, XFont).Width * 15) > 0 Then
                        VOTP1 = FldPnt11 - (g.MeasureString(OURCO, XFont).Width * 15)
                        If VOTP1 < (g.MeasureString(Trim(Text59.Text), XFont).Width * 15) Then
                            VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                        Else
                            VOTP1 = VOTP1
                        End If
                    Else
                        VOTP1 = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    End If

                    Text610.Text = g.MeasureString(Trim(Text59.Text), XFont).Width * 15
                    Printer.CurrentX = FldPnt1 + VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("")
                    CY = CY + LINH
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    Printer.FontBold = True
                    If TOPRINT = "Y" Then Printer.Print(OURCO)

                    '加其他公司章***************************************
                    CY = CY + LINH
                    For X As Integer = 3 To 6
                        Printer.CurrentX = FldPnt1
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print("")
                        CY = CY + LINH
                    Next
                    '加橫線
                    Printer.DrawWidth = 2
                    If TOPRINT = "Y" Then Printer.Line(VOTP1 - 2000, CY, FldPnt11, CY, -1)
                    CY = CY + 10
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print("")
                    Printer.CurrentX = VOTP1 - 2000
                    Printer.CurrentY = CY
                    If TOPRINT = "Y" Then Printer.Print(Text59.Text)
                    CY = CY + LINH
                    If Trim(Text510.Text) <> "" Then
                        Printer.CurrentX = VOTP1 - 2000
                        Printer.CurrentY = CY
                        If TOPRINT = "Y" Then Printer.Print(Text510.Text)
                        CY = CY + LINH
                    End If
                End If
            End If
        End If

    End Sub
End Class
