' Prints the top of a purchase order on the shared Printer object, choosing among header styles
' with MTIT and drawing each row at the vertical cursor CY. Every vertical step adds an amount to
' CY and subtracts the same amount from PAGEREST, so CY + PAGEREST stays constant across the
' method and PAGEREST tracks the space left below the cursor. Sizes are found by measuring text
' with g.MeasureString, multiplying by 15 to get the units used for CurrentX and CurrentY, and
' stepping down through font sizes until the text fits the 10773-unit width that starts at offset
' 567. The same members are reused at each step: XFont and Xsz hold the font and size last
' measured, CX and TX hold the underline ends, PIQTTLE holds the title, and LINH holds the row
' pitch. The order-detail block reads the form text boxes Text80 to Text811 along with
' ExpTableStru and fields such as OURCO, OURADD1 and WAREHOUSE.
Partial Public Class ExpOdrPrt
    Inherits Form

    ''' <summary>
    ''' MTIT "0" prints the full header: company name, address, contact line, title and a detail
    ''' block of up to six rows. MTIT "1" and "2" print only the name, the title and the order
    ''' number. Any other MTIT value prints nothing and leaves CY and PAGEREST unchanged.
    ''' </summary>
    Public Sub ChineseTitle()
        '中文抬頭橫式
        If MTIT = "0" Then
            ' Only the Printer font is set here. XFont is a separate GDI+ font used only for
            ' measuring, so each size step has to change both of them to keep the measurement and
            ' the printed text in step.
            Printer.FontName = "標楷體"
            Printer.FontSize = 20
            Printer.FontBold = False
            XFont = New Font("標楷體", 20)
            ' MeasureString returns the size in the graphics object's units, and multiplying by 15
            ' puts it in the same units as CurrentX. The name fits when the scaled width is at
            ' most 10773.
            Xsz = g.MeasureString(OURCO, XFont)
            If (Xsz.Width * 15) <= 10773 Then
                ' Centres the text inside the 10773-wide band that starts at 567. For example, a
                ' name 300 wide measures 4500, so X = 567 + (10773 - 4500) / 2 = 3703.5.
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                ' Each printed line moves the cursor down by its own scaled height plus a 10-unit
                ' gap, and PAGEREST shrinks by the same amount.
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                CY = 10 + CY + Xsz.Height * 15
            Else
                ' The 20-point name was too wide, so it is measured again at 18 points.
                ' Printer.FontSize is changed only in the branch that actually prints.
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If (Xsz.Width * 15) <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New Font("標楷體", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If (Xsz.Width * 15) <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New Font("標楷體", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        ' 12 points is the last size tried. If the name is still wider than 10773,
                        ' nothing is printed for it and CY does not move, so the address starts
                        ' where the name would have gone.
                        If (Xsz.Width * 15) <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' The address line uses its own ladder of 14, 13, 12 and 11 points, smaller than the
            ' name's, and is centred the same way.
            XFont = New Font("標楷體", 14)
            Xsz = g.MeasureString(OURADD1, XFont)
            If (Xsz.Width * 15) <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 14
                Printer.Print(OURADD1)
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                CY = 10 + CY + Xsz.Height * 15
            Else
                Printer.FontSize = 13
                XFont = New Font("標楷體", 13)
                Xsz = g.MeasureString(OURADD1, XFont)
                If (Xsz.Width * 15) <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 13
                    Printer.Print(OURADD1)
                    PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    Printer.FontSize = 12
                    XFont = New Font("標楷體", 12)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If (Xsz.Width * 15) <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 12
                        Printer.Print(OURADD1)
                        PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        Printer.FontSize = 11
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        ' If the address does not fit even at 11 points, it is left out and the
                        ' cursor stays where it was.
                        If (Xsz.Width * 15) <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 11
                            Printer.Print(OURADD1)
                            PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            Printer.FontSize = 12
            XFont = New Font("標楷體", 12)
            ' The phone, fax and e-mail parts are measured as one string, so the fit test and the
            ' row height cover all three together.
            Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
            Printer.FontBold = False
            ' The contact line is left-aligned at 567 rather than centred. The spare width, 10773
            ' minus the combined width, is shared out as gaps between the parts.
            If (Xsz.Width * 15) <= 10773 Then
                Printer.CurrentX = 567
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURTEL)
                ' Fax starts after the phone text plus one third of the spare width. For example,
                ' with a combined width of 9000, a spare of 1773 and a phone width of 3000, the
                ' fax starts at 567 + 3000 + 591 = 4158.
                Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OURFAX)
                ' E-mail starts after the phone and fax text plus two thirds of the spare width.
                ' The last third is left empty after the e-mail, so the line does not end at the
                ' right edge.
                Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                Printer.CurrentY = CY
                Printer.FontSize = 12
                Printer.Print(OUREMAIL)
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                CY = 10 + CY + Xsz.Height * 15
            Else
                Printer.FontSize = 11
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                If (Xsz.Width * 15) <= 10773 Then
                    Printer.CurrentX = 567
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURTEL)
                    Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OURFAX)
                    Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 11
                    Printer.Print(OUREMAIL)
                    PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    ' From 10 points down, Printer.FontSize is set only in the branch that prints,
                    ' while the 11-point step set it before measuring.
                    XFont = New Font("標楷體", 10)
                    Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                    If (Xsz.Width * 15) <= 10773 Then
                        Printer.CurrentX = 567
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURTEL)
                        Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OURFAX)
                        Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 10
                        Printer.Print(OUREMAIL)
                        PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New Font("標楷體", 9)
                        Xsz = g.MeasureString(OURTEL & OURFAX & OUREMAIL, XFont)
                        ' 9 points is the smallest contact size. If the combined text is still too
                        ' wide, no contact line is printed and CY does not advance.
                        If (Xsz.Width * 15) <= 10773 Then
                            Printer.CurrentX = 567
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURTEL)
                            Printer.CurrentX = 567 + g.MeasureString(OURTEL, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OURFAX)
                            Printer.CurrentX = 567 + g.MeasureString(OURTEL & OURFAX, XFont).Width * 15 + (10773 - Xsz.Width * 15) / 3 * 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 9
                            Printer.Print(OUREMAIL)
                            PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' A 150-unit gap separates the company block from the document title.
            CY = CY + 150
            PAGEREST = PAGEREST - 150
            ' A Version of "TW" titles the page 採 購 訂 單 (purchase order). Every other Version gets
            ' 採 購 合 同 (purchase contract).
            If ProSinMdl01.Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' The title is tried at 17 points only. If it is wider than 10773, neither the title
            ' nor its underline is drawn.
            If (Xsz.Width * 15) <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                CY = 10 + CY + Xsz.Height * 15
                ' The underline runs from 80 units left of the title's start to the title's right
                ' edge, because TX = (X - 80) + W + 80 = X + W. For example, with X = 4000 and W =
                ' 2000, the line runs from 3920 to 6000.
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + Xsz.Width * 15 + 80
                Printer.Line(CX, CY, TX, CY)
                ' The cursor drops by 8, matching the DrawWidth of the underline, so the next row
                ' clears the line.
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            PAGEREST = PAGEREST - 100
            CY = CY + 100
            ' LINH is the fixed pitch of 300 between the detail rows below, whatever font size
            ' they end up printed in.
            LINH = 300
            Printer.FontBold = False
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            XFont = New Font("標楷體", 11)
            ' These are declared As Object, so the comparisons and arithmetic below are
            ' late-bound. ACSL collects the widest left-column entry and STFtmp the widest
            ' right-column entry.
            Dim ACSL, OFLD, STFtmp, SPFLD, DPLD, ADP1, ADP2, ADP3, ADP4, ADP5, ADP6, ADP7, ADP8, ADP9, ADP10, ADP11, ADP12, ADP13, ADP14 As Object
            ACSL = 0
            OFLD = 0
            STFtmp = 0
            ' The measured text leaves out the two spaces after each label and the Space(10) that
            ' the printed row contains. The extra 300 (and 360 + 300 for the next row) is added
            ' instead to cover that padding.
            SPFLD = g.MeasureString("訂單號碼:" + PPINO + "訂貨日期:" + Text80.Text, XFont).Width * 15 + 300
            If SPFLD > ACSL Then ACSL = SPFLD
            DPLD = 0
            ADP1 = g.MeasureString("交貨日期:" + Text81.Text + "付款條件:" + OURPTERM, XFont).Width * 15 + 360 + 300
            If ADP1 > ACSL Then ACSL = ADP1
            ADP2 = 0
            ' The measured strings have commas where the printed rows have spaces. Only this
            ' 11-point tier trims CSTMNAME before measuring, while the 10- and 9-point tiers
            ' measure it untrimmed.
            ADP3 = g.MeasureString("供應廠商:,," & Trim(ExpTableStru.CSTMNAME), XFont).Width * 15
            If ADP3 > ACSL Then ACSL = ADP3
            ADP4 = g.MeasureString("供應廠商:,," & Trim(ExpTableStru.MADDA), XFont).Width * 15
            If ADP4 > ACSL Then ACSL = ADP4
            ADP5 = 0
            ' The delivery-place and warehouse rows are counted even for ELLEVAN, which skips
            ' printing them, so they can still widen ACSL.
            ADP6 = g.MeasureString("交貨地點:[,,],,碼頭/貨櫃場,,,,[,,],,待通知,,,,", XFont).Width * 15
            If ADP6 > ACSL Then ACSL = ADP6
            ADP7 = g.MeasureString("交貨:[,,],," & WAREHOUSE, XFont).Width * 15
            If ADP7 > ACSL Then ACSL = ADP7
            ' The right column is measured in Times New Roman: the label and each of Text82
            ' through Text811, with 360 added to each text box entry.
            XFont = New Font("TIMES NEW ROMAN", 11)
            STFtmp = 0
            ADP8 = g.MeasureString("裝船嘜頭:", XFont).Width * 15
            If ADP8 > STFtmp Then STFtmp = ADP8
            ADP9 = g.MeasureString(Text82.Text, XFont).Width * 15 + 360
            If ADP9 > STFtmp Then STFtmp = ADP9
            ADP10 = g.MeasureString(Text83.Text, XFont).Width * 15 + 360
            If ADP10 > STFtmp Then STFtmp = ADP10
            ADP11 = g.MeasureString(Text84.Text, XFont).Width * 15 + 360
            If ADP11 > STFtmp Then STFtmp = ADP11
            ADP12 = g.MeasureString(Text85.Text, XFont).Width * 15 + 360
            If ADP12 > STFtmp Then STFtmp = ADP12
            ADP13 = g.MeasureString(Text86.Text, XFont).Width * 15 + 360
            If ADP13 > STFtmp Then STFtmp = ADP13
            ADP14 = g.MeasureString(Text87.Text, XFont).Width * 15 + 360
            If ADP14 > STFtmp Then STFtmp = ADP14
            Dim ADP15, ADP16, ADP17, ADP18 As Object
            ADP15 = g.MeasureString(Text88.Text, XFont).Width * 15 + 360
            If ADP15 > STFtmp Then STFtmp = ADP15
            ADP16 = g.MeasureString(Text89.Text, XFont).Width * 15 + 360
            If ADP16 > STFtmp Then STFtmp = ADP16
            ADP17 = g.MeasureString(Text810.Text, XFont).Width * 15 + 360
            If ADP17 > STFtmp Then STFtmp = ADP17
            ADP18 = g.MeasureString(Text811.Text, XFont).Width * 15 + 360
            If ADP18 > STFtmp Then STFtmp = ADP18
            ' The left and right columns must fit together in 11200. For example, with ACSL = 6000
            ' and STFtmp = 4000 the total is 10000, so the block prints at 11 points.
            If ACSL + STFtmp <= 11200 Then
                Dim ADDFLD, ADDFLD1 As Object
                ' 基本資料第一行
                ADDFLD1 = 400
                ' ADDFLD starts the right column so that its widest entry ends at 11100 + 400 =
                ' 11500. With STFtmp = 4000, ADDFLD = 7500.
                ADDFLD = 11100 - STFtmp + 400
                Printer.CurrentX = 400
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = True
                ' ELBEFEN prints four spaces in place of MFA. ELLEVAN prints MFA alone. Every
                ' other CaseType pads MFA with 67 spaces and then prints MUNI.
                If ProSinMdl01.CaseType = "ELBEFEN" Then
                    Printer.Print("    ")
                Else
                    If ProSinMdl01.CaseType = "ELLEVAN" Then
                        Printer.Print(ExpTableStru.MFA)
                    Else
                        Printer.Print(ExpTableStru.MFA & Space(67) & MUNI)
                    End If
                End If
                ' At each row the right column position gets an empty Print, so the measured
                ' right-column widths only shift ADDFLD and never put text on the page.
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                ' The first row uses two pitches, one here and one after the next empty print,
                ' which leaves a blank row under the bold line.
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' 基本資料第二行
                Printer.CurrentX = ADDFLD1
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.FontBold = False
                ' The order number and order date share one row, separated by ten spaces.
                Printer.Print("訂單號碼:  " + PPINO + Space(10) + "訂貨日期:  " + Text80.Text)
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' 基本資料第三行
                Printer.CurrentX = ADDFLD1
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.FontBold = False
                ' Delivery date and payment terms share the third row, again followed by a blank
                ' pitch.
                Printer.Print("交貨日期:  " + Text81.Text + Space(10) + "付款條件:  " + OURPTERM)
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' 基本資料第四行
                Printer.CurrentX = ADDFLD1
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.FontBold = False
                ' The supplier name takes a single pitch, and its address follows directly on the
                ' next row.
                Printer.Print("供應廠商:  " & ExpTableStru.CSTMNAME)
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' The address is shifted right of ADDFLD1 by the label's width as measured with
                ' the current XFont, so it starts after the label instead of at the margin.
                Printer.CurrentX = ADDFLD1 + g.MeasureString("供應廠商:  ", XFont).Width * 15
                Printer.CurrentY = CY
                Printer.FontName = "標楷體"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print(ExpTableStru.MADDA)
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' This blank pitch after the address is also where the cursor ends for ELLEVAN,
                ' which skips the two delivery rows.
                Printer.CurrentX = ADDFLD
                Printer.CurrentY = CY
                Printer.FontName = "TIMES NEW ROMAN"
                Printer.FontSize = 11
                Printer.FontBold = False
                Printer.Print("")
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                ' ELLEVAN leaves out the two delivery-place lines, so the block ends after the
                ' supplier address.
                If ProSinMdl01.CaseType <> "ELLEVAN" Then
                    ' 基本資料第五行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    ' The delivery-place row prints fixed text with two empty bracket boxes.
                    Printer.Print("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知")
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' 基本資料第六行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    ' The warehouse row is printed without advancing afterwards, so when the block
                    ' ends here CY and PAGEREST still point at this row.
                    Printer.Print("   [    ] " + WAREHOUSE)
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontSize = 11
                    Printer.FontBold = False
                    Printer.Print("")
                End If
            Else
                ' The 11-point layout was too wide, so the left column is measured again at 10
                ' points. The right column is still measured in Times New Roman 11 below, so only
                ' the left widths shrink in this tier.
                Dim ADDFLD, ADDFLD1 As Object
                Printer.FontBold = False
                XFont = New Font("標楷體", 10)
                Printer.FontSize = 10
                ' The running maxima are reset so the 10-point widths replace the 11-point ones
                ' instead of being compared against them.
                ACSL = 0
                OFLD = 0
                STFtmp = 0
                SPFLD = g.MeasureString("訂單號碼:" + PPINO + "訂貨日期:" + Text80.Text, XFont).Width * 15 + 300
                If SPFLD > ACSL Then ACSL = SPFLD
                DPLD = 0
                ADP1 = g.MeasureString("交貨日期:" + Text81.Text + "付款條件:" + OURPTERM, XFont).Width * 15 + 360 + 300
                If ADP1 > ACSL Then ACSL = ADP1
                ADP2 = 0
                ADP3 = g.MeasureString("供應廠商:,," & ExpTableStru.CSTMNAME, XFont).Width * 15
                If ADP3 > ACSL Then ACSL = ADP3
                ADP4 = g.MeasureString("供應廠商:,," & ExpTableStru.MADDA, XFont).Width * 15
                If ADP4 > ACSL Then ACSL = ADP4
                ADP5 = 0
                ADP6 = g.MeasureString("交貨地點:[,,],,碼頭/貨櫃場,,,,[,,],,待通知,,,,", XFont).Width * 15
                If ADP6 > ACSL Then ACSL = ADP6
                ADP7 = g.MeasureString("交貨:[,,],," & WAREHOUSE, XFont).Width * 15
                If ADP7 > ACSL Then ACSL = ADP7
                Printer.FontBold = False
                XFont = New Font("TIMES NEW ROMAN", 11)
                STFtmp = 0
                ADP8 = g.MeasureString("裝船嘜頭:", XFont).Width * 15
                If ADP8 > STFtmp Then STFtmp = ADP8
                ADP9 = g.MeasureString(Text82.Text, XFont).Width * 15 + 360
                If ADP9 > STFtmp Then STFtmp = ADP9
                ADP10 = g.MeasureString(Text83.Text, XFont).Width * 15 + 360
                If ADP10 > STFtmp Then STFtmp = ADP10
                ADP11 = g.MeasureString(Text84.Text, XFont).Width * 15 + 360
                If ADP11 > STFtmp Then STFtmp = ADP11
                ADP12 = g.MeasureString(Text85.Text, XFont).Width * 15 + 360
                If ADP12 > STFtmp Then STFtmp = ADP12
                ADP13 = g.MeasureString(Text86.Text, XFont).Width * 15 + 360
                If ADP13 > STFtmp Then STFtmp = ADP13
                ADP14 = g.MeasureString(Text87.Text, XFont).Width * 15 + 360
                If ADP14 > STFtmp Then STFtmp = ADP14
                ADP15 = g.MeasureString(Text88.Text, XFont).Width * 15 + 360
                If ADP15 > STFtmp Then STFtmp = ADP15
                ADP16 = g.MeasureString(Text89.Text, XFont).Width * 15 + 360
                If ADP16 > STFtmp Then STFtmp = ADP16
                ADP17 = g.MeasureString(Text810.Text, XFont).Width * 15 + 360
                If ADP17 > STFtmp Then STFtmp = ADP17
                ADP18 = g.MeasureString(Text811.Text, XFont).Width * 15 + 360
                If ADP18 > STFtmp Then STFtmp = ADP18
                ' This is the same 11200 test as before, now with the narrower 10-point
                ' left-column widths.
                If ACSL + STFtmp <= 11200 Then
                    ' 基本資料第一行
                    ADDFLD1 = 400
                    ' The right column origin uses the same formula as the 11-point tier, so it
                    ' ends at 11500.
                    ADDFLD = 11100 - STFtmp + 400
                    Printer.CurrentX = 400
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = True
                    ' In this tier the padding between MFA and MUNI is 74 spaces instead of 67,
                    ' and ELLEVAN still prints MFA alone.
                    If ProSinMdl01.CaseType = "ELBEFEN" Then
                        Printer.Print("    ")
                    Else
                        If ProSinMdl01.CaseType = "ELLEVAN" Then
                            Printer.Print(ExpTableStru.MFA)
                        Else
                            Printer.Print(ExpTableStru.MFA & Space(74) & MUNI)
                        End If
                    End If
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    ' Only the font name and weight change from row to row here. The size stays at
                    ' the 10 points set on entry to this tier, so every row prints at 10 points.
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' 基本資料第二行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print("訂單號碼:  " + PPINO + Space(10) + "訂貨日期:  " + Text80.Text)
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' 基本資料第三行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print("交貨日期:  " + Text81.Text + Space(10) + "付款條件:  " + OURPTERM)
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' 基本資料第四行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print("供應廠商:  " & ExpTableStru.CSTMNAME)
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.CurrentX = ADDFLD1 + g.MeasureString("供應廠商:  ", XFont).Width * 15
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print(ExpTableStru.MADDA)
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' ELLEVAN skips the delivery rows in this tier as well, leaving CY on the
                    ' blank pitch after the address.
                    If ProSinMdl01.CaseType <> "ELLEVAN" Then
                    ' 基本資料第五行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知")
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    PAGEREST = PAGEREST - LINH
                    CY = CY + LINH
                    ' 基本資料第六行
                    Printer.CurrentX = ADDFLD1
                    Printer.CurrentY = CY
                    Printer.FontName = "標楷體"
                    Printer.FontBold = False
                    Printer.Print("   [    ] " + WAREHOUSE)
                    Printer.CurrentX = ADDFLD
                    Printer.CurrentY = CY
                    Printer.FontName = "TIMES NEW ROMAN"
                    Printer.FontBold = False
                    Printer.Print("")
                    End If
                Else
                    ' Last fallback: both columns are measured again at 9 points, the right one
                    ' now in Times New Roman 9.
                    Printer.FontBold = False
                    XFont = New Font("標楷體", 9)
                    Printer.FontSize = 9
                    ACSL = 0
                    OFLD = 0
                    STFtmp = 0
                    SPFLD = g.MeasureString("訂單號碼:" + PPINO + "訂貨日期:" + Text80.Text, XFont).Width * 15 + 300
                    If SPFLD > ACSL Then ACSL = SPFLD
                    DPLD = 0
                    ADP1 = g.MeasureString("交貨日期:" + Text81.Text + "付款條件:" + OURPTERM, XFont).Width * 15 + 360 + 300
                    If ADP1 > ACSL Then ACSL = ADP1
                    ADP2 = 0
                    ADP3 = g.MeasureString("供應廠商:,," & ExpTableStru.CSTMNAME, XFont).Width * 15
                    If ADP3 > ACSL Then ACSL = ADP3
                    ADP4 = g.MeasureString("供應廠商:,," & ExpTableStru.MADDA, XFont).Width * 15
                    If ADP4 > ACSL Then ACSL = ADP4
                    ADP5 = 0
                    ADP6 = g.MeasureString("交貨地點:[,,],,碼頭/貨櫃場,,,,[,,],,待通知,,,,", XFont).Width * 15
                    If ADP6 > ACSL Then ACSL = ADP6
                    ADP7 = g.MeasureString("交貨:[,,],," & WAREHOUSE, XFont).Width * 15
                    If ADP7 > ACSL Then ACSL = ADP7
                    Printer.FontBold = False
                    XFont = New Font("TIMES NEW ROMAN", 9)
                    STFtmp = 0
                    ADP8 = g.MeasureString("裝船嘜頭:", XFont).Width * 15
                    If ADP8 > STFtmp Then STFtmp = ADP8
                    ADP9 = g.MeasureString(Text82.Text, XFont).Width * 15 + 360
                    If ADP9 > STFtmp Then STFtmp = ADP9
                    ADP10 = g.MeasureString(Text83.Text, XFont).Width * 15 + 360
                    If ADP10 > STFtmp Then STFtmp = ADP10
                    ADP11 = g.MeasureString(Text84.Text, XFont).Width * 15 + 360
                    If ADP11 > STFtmp Then STFtmp = ADP11
                    ADP12 = g.MeasureString(Text85.Text, XFont).Width * 15 + 360
                    If ADP12 > STFtmp Then STFtmp = ADP12
                    ADP13 = g.MeasureString(Text86.Text, XFont).Width * 15 + 360
                    If ADP13 > STFtmp Then STFtmp = ADP13
                    ADP14 = g.MeasureString(Text87.Text, XFont).Width * 15 + 360
                    If ADP14 > STFtmp Then STFtmp = ADP14
                    ADP15 = g.MeasureString(Text88.Text, XFont).Width * 15 + 360
                    If ADP15 > STFtmp Then STFtmp = ADP15
                    ADP16 = g.MeasureString(Text89.Text, XFont).Width * 15 + 360
                    If ADP16 > STFtmp Then STFtmp = ADP16
                    ADP17 = g.MeasureString(Text810.Text, XFont).Width * 15 + 360
                    If ADP17 > STFtmp Then STFtmp = ADP17
                    ADP18 = g.MeasureString(Text811.Text, XFont).Width * 15 + 360
                    If ADP18 > STFtmp Then STFtmp = ADP18
                    ' If even the 9-point layout is wider than 11200, the whole detail block is
                    ' skipped and CY stays just below the title.
                    If ACSL + STFtmp <= 11200 Then
                        ' 基本資料第一行
                        ADDFLD1 = 400
                        ' In this tier the right column origin is also 11500 minus the widest
                        ' right entry.
                        ADDFLD = 11100 - STFtmp + 400
                        Printer.CurrentX = 400
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = True
                        If ProSinMdl01.CaseType = "ELBEFEN" Then
                            Printer.Print("    ")
                        Else
                            ' The 9-point tier has no ELLEVAN case, so ELLEVAN also gets MFA, 81
                            ' spaces and MUNI here.
                            Printer.Print(ExpTableStru.MFA & Space(81) & MUNI)
                        End If
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        ' 基本資料第二行
                        Printer.CurrentX = ADDFLD1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontBold = False
                        ' The rows print at the 9 points set on entry to this tier, with the same
                        ' row order and LINH pitch as the larger tiers.
                        Printer.Print("訂單號碼:  " + PPINO + Space(10) + "訂貨日期:  " + Text80.Text)
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        ' 基本資料第三行
                        Printer.CurrentX = ADDFLD1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontBold = False
                        Printer.Print("交貨日期:  " + Text81.Text + Space(10) + "付款條件:  " + OURPTERM)
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        ' 基本資料第四行
                        Printer.CurrentX = ADDFLD1
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontBold = False
                        Printer.Print("供應廠商:  " & ExpTableStru.CSTMNAME)
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        ' The address indent uses the current XFont, which at this point is the
                        ' 9-point font set for the right-column measurement.
                        Printer.CurrentX = ADDFLD1 + g.MeasureString("供應廠商:  ", XFont).Width * 15
                        Printer.CurrentY = CY
                        Printer.FontName = "標楷體"
                        Printer.FontBold = False
                        Printer.Print(ExpTableStru.MADDA)
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        Printer.CurrentX = ADDFLD
                        Printer.CurrentY = CY
                        Printer.FontName = "TIMES NEW ROMAN"
                        Printer.FontBold = False
                        Printer.Print("")
                        PAGEREST = PAGEREST - LINH
                        CY = CY + LINH
                        ' The delivery rows are still skipped for ELLEVAN even though its first
                        ' row did not get MFA alone in this tier.
                        If ProSinMdl01.CaseType <> "ELLEVAN" Then
                            ' 基本資料第五行
                            Printer.CurrentX = ADDFLD1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontBold = False
                            Printer.Print("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知")
                            Printer.CurrentX = ADDFLD
                            Printer.CurrentY = CY
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontBold = False
                            Printer.Print("")
                            PAGEREST = PAGEREST - LINH
                            CY = CY + LINH
                            ' 基本資料第六行
                            Printer.CurrentX = ADDFLD1
                            Printer.CurrentY = CY
                            Printer.FontName = "標楷體"
                            Printer.FontBold = False
                            Printer.Print("   [    ] " + WAREHOUSE)
                            Printer.CurrentX = ADDFLD
                            Printer.CurrentY = CY
                            Printer.FontName = "TIMES NEW ROMAN"
                            Printer.FontBold = False
                            Printer.Print("")
                        End If
                    End If
                End If
            End If
        End If
        ' Compact header for MTIT "1" and "2": company name, title and order number only, with no
        ' address, contact line or detail block.
        If MTIT = "1" Or MTIT = "2" Then
            ' 中文抬頭
            Printer.FontName = "標楷體"
            Printer.FontBold = False
            XFont = New Font("標楷體", 20)
            ' The name uses the same 20, 18, 14, 12 ladder as the full header and is left out if
            ' it is too wide even at 12 points.
            Xsz = g.MeasureString(OURCO, XFont)
            If (Xsz.Width * 15) <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 20
                Printer.Print(OURCO)
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                CY = 10 + CY + Xsz.Height * 15
            Else
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If (Xsz.Width * 15) <= 10773 Then
                    Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                    Printer.CurrentY = CY
                    Printer.FontSize = 18
                    Printer.Print(OURCO)
                    PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                    CY = 10 + CY + Xsz.Height * 15
                Else
                    XFont = New Font("標楷體", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If (Xsz.Width * 15) <= 10773 Then
                        Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                        Printer.CurrentY = CY
                        Printer.FontSize = 14
                        Printer.Print(OURCO)
                        PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                        CY = 10 + CY + Xsz.Height * 15
                    Else
                        XFont = New Font("標楷體", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If (Xsz.Width * 15) <= 10773 Then
                            Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                            Printer.CurrentY = CY
                            Printer.FontSize = 12
                            Printer.Print(OURCO)
                            PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                            CY = 10 + CY + Xsz.Height * 15
                        End If
                    End If
                End If
            End If
            ' Only a 100-unit gap separates the name from the title here, against 150 in the full
            ' header.
            CY = CY + 100
            PAGEREST = PAGEREST - 100
            ' This style always uses the purchase-order title and does not check
            ' ProSinMdl01.Version.
            PIQTTLE = "採 購 訂 單"
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            ' The title is centred and underlined in the same way as in the full header: the rule
            ' starts 80 units left of the title and ends at its right edge.
            If (Xsz.Width * 15) <= 10773 Then
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.FontSize = 17
                Printer.Print(PIQTTLE)
                PAGEREST = PAGEREST - 10 - (Xsz.Height * 15)
                CY = 10 + CY + Xsz.Height * 15
                Printer.CurrentX = 567 + (10773 - Xsz.Width * 15) / 2
                Printer.CurrentY = CY
                Printer.DrawWidth = 8
                CX = Printer.CurrentX - 80
                TX = CX + Xsz.Width * 15 + 80
                Printer.Line(CX, CY, TX, CY)
                PAGEREST = PAGEREST - 8
                CY = 8 + CY
            End If
            PAGEREST = PAGEREST - 100
            CY = CY + 100
            Printer.FontName = "標楷體"
            Printer.FontSize = 11
            ' The order number is placed relative to FldPnt1 rather than the fixed 400 used in the
            ' detail block. It is printed at the 11-point size set just above.
            Printer.CurrentX = FldPnt1 + 400
            Printer.CurrentY = CY
            Printer.Print("訂單號碼:  " + PPINO)
            ' Only MTIT "2" moves past the order-number row. For MTIT "1" the method ends with CY
            ' and PAGEREST still on that row.
            If MTIT = "2" Then
                PAGEREST = PAGEREST - LINH
                CY = CY + LINH
                Printer.DrawWidth = 3
                ' Two rules drawn at CY + 10 and CY + 30, 3 wide, span FldPnt1 to FldPnt8. The
                ' 100-unit advance afterwards moves the cursor below both of them.
                Printer.Line(FldPnt1, CY + 10, FldPnt8, CY + 10)
                Printer.Line(FldPnt1, CY + 30, FldPnt8, CY + 30)
                PAGEREST = PAGEREST - 100
                CY = CY + 100
            End If
        End If
    End Sub
End Class
