' Writes the closing part of a landscape quotation into an Excel worksheet through oXL, adding one
' row at a time below the row held in the shared cursor RowTrn. ExcelPip2 first looks for a logo
' image under a path chosen by TutorStatus. For PRTFORM QTEXCEL, QTPRNT, QTMAIL, QTPICTURE or
' QTBIG it only places that logo. For any other PRTFORM it writes the total, the added and
' deducted charge lines, an optional final total, measurement and weight, shipping and side marks,
' remarks, and then the logo. Every row takes its height from the shared page budget PAGEREST.
' When a row would not fit, the page is padded with a "PAGE n" row, PAGEREST is reset to PAGEHIGH
' and ExcelTitle is called before the row is written, so RowTrn, Pag, PAGEREST, LINH and FONTSZ
' must already hold the state left by the earlier output.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form
#Region "<< ExcelPip2 - 2014/05/14 >>"
    ' 橫式 套表2014/05/14
    '=========================================================================================================
    Sub ExcelPip2()
        ' HavePic starts empty and becomes "Y" only when one of the three logo files is found
        ' below. Both logo blocks test it.
        HavePic = ""
        HavePic = ""
        ' TutorStatus "Y" or "X" selects the PIQTSAMPLE image base name, and any other value
        ' selects PIQTSIGN. PicName2 ends up the same when the choice is made again a few lines
        ' down.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LogoName = "PIQTSAMPLE"
            PicName2 = "C:\TOPEXP\PIQTSAMPLE"
        Else
            LogoName = "PIQTSIGN"
            PicName2 = "C:\TOPEXP\PIQTSIGN"
        End If

        ' The picture scale and offset fields are zeroed on each call, so no values from a
        ' previous call remain in them when CaculatePictureSize runs.
        PicRateW = 0
        PicrateH = 0
        PicLeft = 0
        PicTop = 0
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LogoName = "PIQtSAMPLE"
            PicName2 = "C:\TOPEXP\PIQTSAMPLE"
        Else
            LogoName = "PIQTSIGN"
            PicName2 = "C:\TOPEXP\PIQTSIGN"
        End If
        ' Dir returns the matching file name or an empty string, so the extensions are tried in
        ' the order BMP, PNG, JPG and the first existing file wins. For example, if both
        ' PIQTSIGN.PNG and PIQTSIGN.JPG exist, PicFileName is the PNG. If none exists, HavePic
        ' stays empty and no logo is placed by either branch.
        If Trim(Dir(PicName2 & ".BMP")) <> "" Then
            PicFileName = PicName2 & ".BMP"
            HavePic = "Y"
        Else
            If Trim(Dir(PicName2 & ".PNG")) <> "" Then
                PicFileName = PicName2 & ".PNG"
                HavePic = "Y"
            Else
                If Trim(Dir(PicName2 & ".JPG")) <> "" Then
                    PicFileName = PicName2 & ".JPG"
                    HavePic = "Y"
                End If
                '--- 2011/07/19
            End If
        End If
        ' 2010.10.15
        ' ---
        Dim e As Object = 0

        ' ---- 2006.02.07
        If PRTFORM = "QTEXCEL" Or PRTFORM = "QTPRNT" Or PRTFORM = "QTMAIL" Or PRTFORM = "QTPICTURE" Or PRTFORM = "QTBIG" Then

            ' ---
            If HavePic = "Y" Then
                ' For these print forms only the logo is handled, and the totals, charges, marks
                ' and remarks in the Else branch are never written. The logo is placed on the
                ' current page only when more than 122.2808 of PAGEREST is left, measured in the
                ' same units as LINH and PAGEHIGH.
                If PAGEREST > 122.2808 Then
                    ' 足 -- 畫LOGO
                    CaculatePictureSize()

                Else  ' ---  PAGEREST - 122.2808
                    ' 不足則換頁
                    ' 檢查有否剩餘空間
                    If PAGEREST < 0 Then
                        ' A negative PAGEREST, left when an earlier row was written without a
                        ' space check, is clamped to 0 so the padding row below is never made
                        ' shorter than LINH.
                        PAGEREST = 0
                    End If

                    ' Page-break pattern: this row is LINH + PAGEREST high, so it fills whatever
                    ' space is left on the current page and carries the page number. For example,
                    ' LINH 15 and PAGEREST 40 give a 55-high row. Pag then advances, PAGEREST is
                    ' reset to a full PAGEHIGH, and MTIT is set to "2" before ExcelTitle is called
                    ' to start the next page.
                    RowTrn = RowTrn + 1
                    ' Range1 and Range2 are columns A and J of the current RowTrn, so Merge joins
                    ' the ten columns into one cell that holds the whole line. The formatting is
                    ' then applied through Range1, the merged cell's top-left corner.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    ' This "To be Continued" break draws a top border on the padding row. Unlike
                    ' the breaks in the Else branch, it leaves ProSinMdl01.SignHeight unchanged.
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    ' The "####" format prints Pag without padding, so page 3 gives "PAGE   3   To
                    ' be Continued ". A Pag of 0 would print no digits at all.
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "

                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                    MTIT = "2"
                    ' 換頁接下去做
                    ExcelTitle()
                    ' ==========================
                    XFont = New Font("標楷體", 11)
                    ' On the new page, an empty bold row in 標楷體 11 is placed before the logo.
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    ' The fresh budget is reduced by three quarters of PicHeight, as PicHeight
                    ' stands before CaculatePictureSize runs. For example, a PicHeight of 160
                    ' takes 120 off whatever PAGEREST holds after ExcelTitle.
                    PAGEREST = PAGEREST - (PicHeight * 3) / 4
                    CaculatePictureSize()
                End If
                ' ---
            End If
        Else
            '  ==========================================
            ' 金額 以下
            If FONTSZ < 9 Then FONTSZ = 9
            ' 使 表尾為一體 2009.01.07
            If PAGEREST >= LINH * 1.5 Then
                ' FONTSZ has just been raised to at least 9, so every footer row below uses 9 or
                ' larger. The total row is written directly only when PAGEREST is at least 1.5 ×
                ' LINH; for example, LINH 16 needs 24 or more. OTEXPN "N" labels the total with
                ' MTERM and any other value uses MPTERM. TAMT 1234.5 formats as "1,234.50", and 0
                ' gives "0.00" because of the trailing 0 placeholders.
                If OTEXPN = "N" Then
                    OMK = "TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                Else
                    OMK = "TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                End If
                ' ---
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                ' Each written row subtracts exactly its RowHeight from PAGEREST, so the budget
                ' keeps matching the height still free on the page.
                PAGEREST = PAGEREST - LINH
            Else
                ' 不足則換頁
                ' 檢查有否剩餘空間
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If

                ' This follows the same page-break pattern as the logo branch, but the padding row
                ' has no border. PAGEHIGH is also added to ProSinMdl01.SignHeight, so that shared
                ' total grows by one page height for every break taken in the footer rows; two
                ' breaks add 2 × PAGEHIGH.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                MTIT = "2"
                ' 換頁接下去做
                ExcelTitle()

                ' ==========================================
                ' 金額 以下
                If OTEXPN = "N" Then
                    ' After the break, the TOTAL text is rebuilt with the same OTEXPN rule and
                    ' written as the first footer row of the new page.
                    OMK = "TOTAL:  " & MTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                Else
                    OMK = "TOTAL:  " & MPTERM & ".......  " & MDLR & Format(TAMT, "##,###,##0.00")
                End If

                ' ---
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If

            '  ==========================================
            ' 金額 以下 Text1
            For dk = 5 To 10
                ' dk 5 to 10 reads labels Text15 to Text110 ("Text1" & 10 gives Text110) and
                ' amounts Text111 to Text116. An empty or non-numeric amount beside a filled
                ' label prints as 0.00.
                If Trim(Controls("Text1" & dk).Text) <> "" Then
                    ' Because + binds tighter than &, dk + 6 is computed before the concatenation.
                    ' Each filled label yields a line such as "FREIGHT..... + " followed by MDLR
                    ' and the formatted amount. Labels left blank are skipped and use no page
                    ' space.
                    VOTP1 = Trim(Controls("Text1" & dk).Text) & "..... + " & MDLR & Trim(Format(ChargeAmt(Controls("Text1" & dk + 6).Text), "##,###,##0.00"))

                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(VOTP1, XFont)

                    If Xsz.Width > e Then e = Xsz.Width
                    ' Here and in the later loops the test is strictly greater than 1.5 × LINH,
                    ' unlike the >= used for the TOTAL row. With LINH 16, a PAGEREST of exactly 24
                    ' therefore forces a break here.
                    If PAGEREST > LINH * 1.5 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        ' This row takes LINH off PAGEREST, as its neighbours do, matching the
                        ' row height it was given.
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' 檢查有否剩餘空間
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If

                        ' A charge line that does not fit moves to the next page as a whole, after
                        ' the page row has absorbed the leftover space.
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        ' The clamped PAGEREST is used here, so a PAGEREST of -5 becomes 0 and the
                        ' page row is exactly LINH high.
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                        Pag = Pag + 1
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                        MTIT = "2"
                        ' 換頁接下去做
                        ExcelTitle()

                        ' ---
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next

            '  ==========================================
            ' 金額 以下 Text1 減
            For dp = 17 To 22
                ' Deductions mirror the additions: dp 17 to 22 reads labels Text117 to Text122 and
                ' amounts Text123 to Text128, and prints " - " before the amount. The minus sign
                ' is only text in the line; nothing here subtracts the amount from TAMT.
                If Trim(Controls("Text1" & dp).Text) <> "" Then
                    VOTP1 = Trim(Controls("Text1" & dp).Text) & "..... - " & MDLR & Trim(Format(ChargeAmt(Controls("Text1" & dp + 6).Text), "##,###,##0.00"))

                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(VOTP1, XFont)

                    If Xsz.Width > e Then e = Xsz.Width * 15
                    If PAGEREST > LINH * 1.5 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' 檢查有否剩餘空間
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                        Pag = Pag + 1
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                        MTIT = "2"
                        ' 換頁接下去做
                        ExcelTitle()

                        ' ---
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next

            ' ==========================================
            ' 尾 merge跨欄
            ' 金額 以下
            If OTEXPN = "Y" Then
                ' -
                If PAGEREST > LINH * 1.5 Then
                    ' 使 表尾為一體 2009.01.07
                    RowTrn = RowTrn + 1
                    ' A dashed rule and a FINAL TOTAL are written only when OTEXPN is "Y". That
                    ' total adds OTAMT to TAMT, so 1000 and 250.5 print as "1,250.50". Both of its
                    ' branches label it with MTERM, never MPTERM.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "--------------------------------------------------"
                    PAGEREST = PAGEREST - LINH
                Else
                    ' 檢查有否剩餘空間
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    ' ---
                    RowTrn = RowTrn + 1
                    ' If the rule does not fit, the current page is closed and the rule becomes
                    ' the first footer row of the next page.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                    MTIT = "2"
                    ' 換頁接下去做
                    ExcelTitle()

                    ' ---
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "--------------------------------------------------"
                    PAGEREST = PAGEREST - LINH
                End If
                '  TOTAL ====================================
                If PAGEREST > LINH * 1.5 Then
                    ' 使 表尾為一體 2009.01.07
                    ' 金額 以下
                    OMK = "FINAL TOTAL:  " & MTERM & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(OMK, XFont)

                    '  下一行做含AMOUNT的TOTAL
                    RowTrn = RowTrn + 1
                    ' The FINAL TOTAL row is one LINH high and uses the same alignment and font as
                    ' the other amount rows.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                Else
                    ' 檢查有否剩餘空間
                    If PAGEREST < 0 Then PAGEREST = 0
                    ' 使 表尾為一體 2009.01.07
                    ' 金額 以下
                    OMK = "FINAL TOTAL:  " & MTERM & "........  " & MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(OMK, XFont)
                    ' 換頁
                    RowTrn = RowTrn + 1
                    ' When the FINAL TOTAL does not fit, the page is padded and closed, and the
                    ' total already built in OMK is written after ExcelTitle.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                    MTIT = "2"
                    ' 換頁接下去做
                    ExcelTitle()

                    '  下一行做含AMOUNT的TOTAL
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH

                End If
            End If

            '  實收金額 - 實付金額 以下
            If PAGEREST > LINH * 1.5 Then
                ' 使 表尾為一體 2009.01.07
                OMK = "VVVVVVVVVVVVVVVV"
                ' The row of V characters follows the totals whether or not OTEXPN added a FINAL
                ' TOTAL, and it uses the same 1.5 × LINH rule.
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString(OMK, XFont)

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            Else
                ' 檢查有否剩餘空間
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If

                ' The V text is placed in OMK before the page break and written as the first row
                ' after ExcelTitle.
                OMK = "VVVVVVVVVVVVVVVV"
                ' 換頁
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                MTIT = "2"
                ' 換頁接下去做
                ExcelTitle()

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH

            End If
            ' ==========================================
            If FRTCAC = "2" Then
                ' FRTCAC "2" labels TTMEA as cubic metres and any other value as cubic feet. The
                ' number is only formatted, not converted, so TTMEA 3.456 prints as 3.46 under
                ' either unit. TTGW prints with two decimals followed by KGS.
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE METER   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            Else
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE FEET   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            End If
            '  ==========================================
            If CaseType <> "ELLEVAN" Then  ' 不做 2013/12/06
                ' 句尾
                RowTrn = RowTrn + 1
                ' CaseType ELLEVAN skips this row. The row gets no space check, so PAGEREST can
                ' drop below zero here; the next break clamps it back to 0.
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
            ' Text129 decides whether the SHIPPING MARK and SIDE MARK headings are written, and it
            ' is also the first column-A value printed by the loop below. The heading row gets no
            ' space check, so PAGEREST can go below zero here.
            If Trim(Text129.Text) <> "" Then
                '===============================================================================================================
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                ' The two headings share one unmerged row, with the shipping mark in column A and
                ' the side mark in column G. The mark rows below use the same two columns.
                oXL.Range(Range1).Value = "SHIPPING MARK:  "

                ' TEXT129------------------------------------------------
                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False  '粗體
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "SIDE MARK:  "
                ' 6/23
                PAGEREST = PAGEREST - LINH
            End If

            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            For ee = 0 To 9
                ' ee 0 to 9 pairs Text129 to Text138 in column A with Text139 to Text148 in column
                ' G. A row is written when either side has text, so a blank A with a filled G
                ' still gives a row showing only the side mark.
                If Trim(Controls("Text1" & ee + 29).Text) <> "" Or Trim(Controls("Text1" & ee + 39).Text) <> "" Then
                    '  ==============
                    If PAGEREST > LINH * 1.5 Then
                        ' ===
                        If ee = 0 Then
                            '---
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False  '粗體
                            oXL.Range(Range1).RowHeight = LINH
                            ' Values are written untrimmed, so leading spaces typed in the form
                            ' appear in the sheet, while the emptiness test above uses Trim.
                            oXL.Range(Range1).Value = Controls("Text1" & ee + 29).Text

                            ' TEXT139+----------------------------
                            Range1 = "G" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False  '粗體
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ee + 39).Text
                            ' ---
                            PAGEREST = PAGEREST - LINH
                        Else
                            '---
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False  '粗體
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ee + 29).Text

                            ' TEXT139+----------------------------
                            Range1 = "G" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False  '粗體
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ee + 39).Text
                            ' ---
                            PAGEREST = PAGEREST - LINH
                        End If    ' If ee = 0 Then
                    Else
                        ' 檢查有否剩餘空間
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If

                        '--------------------------------------------------------------------------------------
                        RowTrn = RowTrn + 1
                        ' A mark row that does not fit closes the page. The new page gets the pair
                        ' of cells but no repeated SHIPPING MARK heading.
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                        Pag = Pag + 1
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                        MTIT = "2"
                        ' 換頁接下去做
                        ExcelTitle()

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & ee + 29).Text

                        ' TEXT139+----------------------------
                        Range1 = "G" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & ee + 39).Text
                        ' ---
                        PAGEREST = PAGEREST - LINH
                    End If
                    ' ---
                End If
            Next
            '  "REMARKS: "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' ===
            If Trim(Text149.Text) <> "" Then
                ' The REMARKS block is two rows: a blank spacer 1.1 × LINH high and the LINH-high
                ' heading, so it needs more than 2.1 × LINH. For example, LINH 16 needs PAGEREST
                ' above 33.6, which keeps the spacer and heading on one page.
                If PAGEREST > LINH * 2.1 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH * 1.1
                    oXL.Range(Range1).Value = ""
                    ' The spacer subtracts its own 1.1 × LINH height, so PAGEREST stays equal to
                    ' the space still free.
                    PAGEREST = PAGEREST - LINH * 1.1

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "REMARKS: "

                    PAGEREST = PAGEREST - LINH
                Else
                    ' 檢查有否剩餘空間
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    '--------------------------------------------------------------------------------------
                    RowTrn = RowTrn + 1
                    ' If the two rows do not fit, both go to the next page, spacer first, after
                    ' the page row.
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                    MTIT = "2"
                    ' 換頁接下去做
                    ExcelTitle()

                    '--------------------------------------------------------------------------------------
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH * 1.1
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - LINH * 1.1

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False  '粗體
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "REMARKS: "
                    PAGEREST = PAGEREST - LINH
                End If
            End If    ' If Trim(Text149.Text) <> "" Then
            ' ---
            ' ==========================================
            For em = 33 To 72
                ' em 33 to 72 walks Text149 to Text188 and writes one merged row for each
                ' non-blank box. Text149 is both the REMARKS trigger and the first remark line.
                ' Each box's font on the form is set to Times New Roman at FONTSZ before it is
                ' tested, blank boxes included, so this loop also changes the form's controls.
                Controls("Text1" & em + 16).Font = New Font("TIMES NEW ROMAN", FONTSZ)   ' ----  小字
                If Trim(Controls("Text1" & em + 16).Text) <> "" Then
                    '  ==============
                    If PAGEREST > LINH * 1.5 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Font.Underline = False
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & em + 16).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' 檢查有否剩餘空間
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If

                        '--------------------------------------------------------------------------------------
                        RowTrn = RowTrn + 1
                        ' Remark lines break one at a time, so a long remark list can span several
                        ' pages. Each of those pages is closed with its own PAGE row and adds
                        ' PAGEHIGH to SignHeight.
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "

                        Pag = Pag + 1
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                        MTIT = "2"
                        ' 換頁接下去做
                        ExcelTitle()

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Underline = False
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False  '粗體
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & em + 16).Text
                        PAGEREST = PAGEREST - LINH
                        ' ---
                    End If   ' If PAGEREST > LINH * 1.5 Then
                End If
            Next
            ' ---
            If HavePic = "Y" Then
                ' The logo closes this footer under the same rule as the print-form branch. More
                ' than 122.2808 of PAGEREST places it on this page; otherwise the page is closed
                ' with a "To be Continued" row and the logo goes on the next page.
                If PAGEREST > 122.2808 Then
                    ' 足 -- 畫LOGO
                    CaculatePictureSize()

                Else  ' ---  PAGEREST - 122.2808
                    ' 不足則換頁
                    ' 檢查有否剩餘空間
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If

                    ' Like the first logo break, this break does not add PAGEHIGH to
                    ' ProSinMdl01.SignHeight. SignHeight therefore counts only the breaks taken by
                    ' the footer rows above.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "

                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH  ' PAGEREST 剩餘空間
                    MTIT = "2"
                    ' 換頁接下去做
                    ExcelTitle()
                    ' ==========================
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    ' As in the print-form branch, three quarters of PicHeight is taken off the
                    ' fresh budget before CaculatePictureSize runs. For example, a PicHeight of
                    ' 100 takes 75 off whatever PAGEREST holds after ExcelTitle.
                    PAGEREST = PAGEREST - (PicHeight * 3) / 4
                    CaculatePictureSize()
                End If
            End If
        End If
    End Sub
#End Region

End Class
