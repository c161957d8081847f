' Builds the closing section of a quotation sheet in Excel and places a signature or sample
' picture. It continues from the row cursor RowTrn and the remaining page height PAGEREST left by
' earlier steps. For the four QT print forms only the picture is placed. Any other form first gets
' totals, charge and discount lines, marks and remarks read from the form's text boxes. Each row
' takes the next row number, spans columns A to C and subtracts its height from PAGEREST. A row
' that doesn't fit first closes the page with a padded footer, and PictureExcelTitle then starts
' the next page.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Expects oXL, g, RowTrn, LINH, PAGEHIGH, PAGEREST and Pag to be set before the call. It
    ''' leaves RowTrn on the last row written and PAGEREST at the height still free on the current
    ''' page, so any later step that writes rows can continue from there.
    ''' </summary>
    Public Sub PictureExcelPip2()
        ' The current row RowTrn is coloured before any row is added. Cells A and B get one
        ' palette index and cell C gets another.
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Interior.ColorIndex = 22
        Range1 = "B" & RowTrn
        oXL.Range(Range1).Interior.ColorIndex = 22
        Range1 = "C" & RowTrn
        oXL.Range(Range1).Interior.ColorIndex = 3
        ' HavePic is cleared on every call, so a "Y" from an earlier run can't place a picture
        ' when no picture file is found now.
        HavePic = ""
        ' A TutorStatus of "Y" or "X" picks the sample picture base name. Any other value,
        ' including an empty one, picks the signature picture. LogoName is set together with the
        ' path.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LogoName = "PIQTSAMPLE"
            PicName2 = "C:\TOPEXP\PIQTSAMPLE"
        Else
            LogoName = "PIQTSIGN"
            PicName2 = "C:\TOPEXP\PIQTSIGN"
        End If
        ' The picture ratios and offsets are reset to 0, so values from an earlier call don't
        ' carry into this placement.
        PicRateW = 0
        PicrateH = 0
        PicLeft = 0
        PicTop = 0
        ' Dir returns an empty string when no file matches. The extensions are tried in the order
        ' BMP, PNG, JPG, and the first match wins, so with both PIQTSIGN.BMP and PIQTSIGN.JPG
        ' present the BMP is used. If none exists, HavePic stays empty and every picture step
        ' below is skipped.
        If Trim(Dir(PicName2 & ".BMP")) <> "" Then
            PicFileName = PicName2 & ".BMP"
            HavePic = "Y"
        ElseIf Trim(Dir(PicName2 & ".PNG")) <> "" Then
            PicFileName = PicName2 & ".PNG"
            HavePic = "Y"
        ElseIf Trim(Dir(PicName2 & ".JPG")) <> "" Then
            PicFileName = PicName2 & ".JPG"
            HavePic = "Y"
        End If
        ' e starts at 0. It keeps the widest width measured over the charge and discount lines.
        Dim e As Object = 0
        ' These four print forms skip every text row and go straight to the picture. Any other
        ' PRTFORM value, including an empty one, takes the Else branch.
        If ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" _
            Or ExpTableStru.PRTFORM = "QTPICTURE" Then
            If HavePic = "Y" Then
                ' With more than 122.2808 of page height left, the picture goes on the current
                ' page. Otherwise the page is closed first and the picture starts on a new one.
                If PAGEREST > 122.2808 Then
                    CaculatePictureSize()
                Else
                    ' A negative PAGEREST is raised to 0, so the footer row below is never shorter
                    ' than LINH. For example, with LINH 15 and PAGEREST -4 the footer height is
                    ' 15.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    ' Columns A to C of the footer row are merged and given a top border, setting
                    ' it off from the rows above.
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    ' The footer row takes up all the height left on the page, so the next row
                    ' starts on a new page. For example, LINH 15 and PAGEREST 40 give a footer of
                    ' 55.
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    ' Format with "####" prints the page number without padding zeros, so Pag 2
                    ' gives "PAGE   2   To be Continued".
                    oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "   To be Continued "
                    Pag = Pag + 1
                    ' After the page advances, PAGEREST goes back to the full PAGEHIGH. MTIT is
                    ' set to "2" before every PictureExcelTitle call in this method. Unlike the
                    ' page breaks in the Else branch, this path leaves SignHeight unchanged.
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PictureExcelTitle()
                    ' A bold heading row in the 標楷體 font at size 11 is added on the new page, and
                    ' its cell value is set to an empty string.
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1)(, ) = ""
                    ' Three quarters of PicHeight is taken from PAGEREST instead of the heading
                    ' row's LINH, before CaculatePictureSize runs. For example, PicHeight 160
                    ' takes away 120.
                    PAGEREST = PAGEREST - (PicHeight * 3) / 4
                    CaculatePictureSize()
                End If
            End If
        Else
            ' FONTSZ is raised to at least 9, so 8 becomes 9 and 9 or more stays as it is. The
            ' change stays in the shared field after this method returns.
            If FONTSZ < 9 Then FONTSZ = 9
            ' A row is written on the current page only when more than 1.5 × LINH remains. With
            ' LINH 15 that means PAGEREST above 22.5. Every fitted row below follows the same
            ' pattern: write it, then subtract LINH.
            If PAGEREST > LINH * 1.5 Then
                ' An OTEXPN of "N" uses MTERM, and any other value uses MPTERM. The amount format
                ' gives a value of 1234.5 as "1,234.50" after MDLR.
                If OTEXPN = "N" Then
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                Else
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            Else
                ' This is the page-break pattern used below. It clamps PAGEREST, writes a "PAGE n"
                ' footer padded to LINH + PAGEREST, then advances Pag. It adds PAGEHIGH to
                ' SignHeight, resets PAGEREST and writes the next page's heading. Finally it
                ' writes the pending row on the new page.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                ' SignHeight grows by one full page height at each page break in this branch. For
                ' example, two breaks with PAGEHIGH 700 add 1400.
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PictureExcelTitle()
                ' The total text is built again after the break, using the same OTEXPN rule as the
                ' fitted case.
                If OTEXPN = "N" Then
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                Else
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR & Format(TAMT, "##,###,##0.00")
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
            ' Each non-empty label among the six charge boxes gives one line with a "+" marker.
            ' Empty labels are skipped, so their amounts are never read.
            For dj As Integer = 5 To 10
                If Trim(Controls("Text1" & dj).Text) <> "" Then
                    ' The label is read from Text15..Text110 and the amount from the box six
                    ' numbers later, Text111..Text116. A blank or non-numeric amount beside a
                    ' filled label prints as 0.00.
                    VOTP1 = Trim(Controls("Text1" & dj).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(ChargeAmt(Controls("Text1" & dj + 6).Text), "##,###,##0.00"))
                    ' The line is measured with g in the current FONTSZ, and e takes the width
                    ' when it is larger than the widest so far.
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(VOTP1, XFont)
                    If Xsz.Width > e Then e = Xsz.Width
                    ' The fit test is the same 1.5 × LINH rule as the total row.
                    If PAGEREST > (LINH * 1.5) Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' This is a page break as above, followed by the charge line on the new
                        ' page.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        PictureExcelTitle()
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next dj
            ' Discount lines follow the charge lines and use the same fit and break rules, with a
            ' "-" marker in place of "+".
            For dj As Integer = 17 To 22
                If Trim(Controls("Text1" & dj).Text) <> "" Then
                    ' Discount labels come from Text117..Text122 and amounts from
                    ' Text123..Text128. As with charges, a blank or non-numeric amount prints as
                    ' 0.00.
                    VOTP1 = Trim(Controls("Text1" & dj).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(ChargeAmt(Controls("Text1" & dj + 6).Text), "##,###,##0.00"))
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(VOTP1, XFont)
                    If Xsz.Width > e Then e = Xsz.Width
                    If PAGEREST > (LINH * 1.5) Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    Else
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        PictureExcelTitle()
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = VOTP1
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next dj
            ' An OTEXPN of "Y" adds a dashed separator and a final total. Any other value skips
            ' both.
            If OTEXPN = "Y" Then
                ' The separator follows the 1.5 × LINH fit rule. It is written either on this page
                ' or after a page break.
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "--------------------------------------------------"
                    PAGEREST = PAGEREST - LINH
                Else
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PictureExcelTitle()
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "--------------------------------------------------"
                    PAGEREST = PAGEREST - LINH
                End If
                ' The final total always uses MTERM and adds OTAMT to TAMT. For example, TAMT 1000
                ' and OTAMT 250.5 print "1,250.50".
                If PAGEREST > (LINH * 1.5) Then
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(OMK, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                Else
                    If PAGEREST < 0 Then PAGEREST = 0
                    ' In the break case, the final total text is built before the page closes and
                    ' written right after the new page's heading.
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR & Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                    Xsz = g.MeasureString(OMK, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PictureExcelTitle()
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = OMK
                    PAGEREST = PAGEREST - LINH
                End If
            End If
            ' A closing row of V characters ends the amount block, under the same fit rule.
            If PAGEREST > (LINH * 1.5) Then
                OMK = "VVVVVVVVVVVVVVVV"
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                Xsz = g.MeasureString(OMK, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then PAGEREST = 0
                OMK = "VVVVVVVVVVVVVVVV"
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PictureExcelTitle()
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
            ' An FRTCAC of "2" labels the measurement in cubic meters, and any other value labels
            ' it in cubic feet. Weight is always in kilograms. For example, TTMEA 12.5 prints
            ' "12.50" and TTGW 830 prints "830.00".
            If ExpTableStru.FRTCAC = "2" Then
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE METER   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            Else
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE FEET   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            End If
            ' This row is written without a fit test, so PAGEREST can drop below zero here. The
            ' next page break raises it back to 0 before sizing the footer.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - LINH
            ' A non-empty Text129 adds a marks header on one row. It puts "SHIPPING MARK:" in A
            ' and "SIDE MARK:" in C, unmerged and without a fit test.
            If Trim(Text129.Text) <> "" Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "SHIPPING MARK:  "
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "SIDE MARK:  "
                PAGEREST = PAGEREST - LINH
            End If
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' ec 0 to 9 pairs shipping mark lines Text129..Text138 (column A) with side mark lines
            ' Text139..Text148 (column C). A row is written when either side is non-empty, so a
            ' side mark alone leaves A blank. The fit test here is PAGEREST above LINH, not 1.5 ×
            ' LINH.
            For ec As Integer = 0 To 9
                If Trim(Controls("Text1" & ec + 29).Text) <> "" Or Trim(Controls("Text1" & ec + 39).Text) <> "" Then
                    If PAGEREST > LINH Then
                        ' The ec = 0 branch and the later rows write the same cells with the same
                        ' formatting.
                        If ec = 0 Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ec + 29).Text
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ec + 39).Text
                            PAGEREST = PAGEREST - LINH
                        Else
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ec + 29).Text
                            Range1 = "C" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Controls("Text1" & ec + 39).Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    Else
                        ' After a break only the mark pair is written on the new page. The
                        ' "SHIPPING MARK:" header is not repeated.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        PictureExcelTitle()
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & ec + 29).Text
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & ec + 39).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next ec
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' A non-empty Text149 adds a spacer and a "REMARKS:" header. Text149 is also the first
            ' remark line printed by the loop below (ek 33).
            If Trim(Text149.Text) <> "" Then
                ' 2.1 × LINH covers the spacer row of 1.1 × LINH plus the header of LINH. With
                ' LINH 15 the page needs more than 31.5 left.
                If PAGEREST > (LINH * 2.1) Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH * 1.1
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - (LINH * 1.1)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "REMARKS: "
                    PAGEREST = PAGEREST - LINH
                Else
                    ' After the break, the spacer and the header are both written at the top of
                    ' the new page.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PictureExcelTitle()
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH * 1.1
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - (LINH * 1.1)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "REMARKS: "
                    PAGEREST = PAGEREST - LINH
                End If
            End If
            ' ek 33 to 72 reads remark boxes Text149..Text188, and each non-empty one becomes a
            ' merged row. Every box in the range, empty or not, has its own font on the form set
            ' to FONTSZ. The fit test is PAGEREST above LINH.
            For ek As Integer = 33 To 72
                Controls("Text1" & ek + 16).Font = New Font("TIMES NEW ROMAN", FONTSZ)
                If Trim(Controls("Text1" & ek + 16).Text) <> "" Then
                    If PAGEREST > LINH Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Font.Underline = False
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & ek + 16).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' This is a page break as above, then the remark line on the new page with
                        ' underline turned off.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        PictureExcelTitle()
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Underline = False
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Controls("Text1" & ek + 16).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next ek
            ' The picture comes after all text rows and uses the same 122.2808 threshold and
            ' page-close steps as the QT print forms.
            If HavePic = "Y" Then
                If PAGEREST > 122.2808 Then
                    CaculatePictureSize()
                Else
                    ' The page is closed with the bordered "To be Continued" footer. Pag advances
                    ' and SignHeight stays unchanged, as in the QT path.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE " & "  " & Format(Pag, "####") & "   To be Continued "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PictureExcelTitle()
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1)(, ) = ""
                    ' As in the QT path, three quarters of PicHeight is taken from PAGEREST before
                    ' CaculatePictureSize places the picture on the new page.
                    PAGEREST = PAGEREST - (PicHeight * 3) / 4
                    CaculatePictureSize()
                End If
            End If
        End If
    End Sub
End Class
