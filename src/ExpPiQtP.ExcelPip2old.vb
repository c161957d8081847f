' Writes the closing section of an export worksheet through Excel interop. It first looks up a
' signature or sample picture and its placement values with an ADO index seek. Then, depending on
' ExpTableStru.PRTFORM, it either only places that picture, or writes total, charge, deduction,
' final-total, measurement, shipping-mark and remark rows before placing it. Row placement runs on
' shared form state: RowTrn is the last written worksheet row, PAGEREST the height still free on
' the current page, and Pag the page number. Most rows first check PAGEREST; when short, they
' write a page-number row, advance Pag, reset PAGEREST to PAGEHIGH and call ExcelTitle with MTIT
' "2". oXL, oSheet, g and Rs29 must already be set up before this runs.
Imports Microsoft.Office.Interop
Imports ADODB
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form
    Public Sub ExcelPip2old()
        ' HavePic stays empty unless the logo record is found and one of the picture files exists;
        ' both picture placements below test it for "Y".
        HavePic = ""
        ' TutorStatus "Y" or "X" selects the sample picture; any other value, including empty,
        ' selects the signature picture. LogoName is the key sought in Rs29, and PicName2 is the
        ' file path without an extension.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            LogoName = "PIQtSAMPLE"
            PicName2 = "C:\TOPEXP\PIQTSAMPLE"
        Else
            LogoName = "PIQTSIGN"
            PicName2 = "C:\TOPEXP\PIQTSIGN"
        End If
        CallSignFile()

        ' Requery refreshes Rs29 before the search. Index must name PICNAME before Seek, because
        ' ADO Seek looks up values in the current index.
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        ' adSeekFirstEQ positions on the first record whose PICNAME equals LogoName, or leaves EOF
        ' true when there is none.
        Rs29.Seek(LogoName, SeekEnum.adSeekFirstEQ)
        ' Only a found record supplies the picture scale and position and allows the file search;
        ' on EOF, HavePic remains empty and no picture is placed later.
        If Not Rs29.EOF Then
            ' The stored name, trimmed of surrounding blanks, replaces LogoName.
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            ' PicRateW and PicrateH scale the picture's pixel size, and PicLeft gives its left
            ' position, in the AddPicture calls below.
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value
            PicrateH = Rs29.Fields("PICERATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICELEFT").Value
            PicTop = Rs29.Fields("PICETOP").Value
            ' Dir returns an empty string for a missing file, so extensions are tried in the order
            ' BMP, PNG, JPG and the first existing one wins. For example, with both PIQTSIGN.PNG
            ' and PIQTSIGN.JPG present, PicFileName ends in .PNG.
            If Trim(Dir(PicName2 & ".BMP", FileAttribute.Normal)) <> "" Then
                PicFileName = PicName2 & ".BMP"
                HavePic = "Y"
            Else
                If Trim(Dir(PicName2 & ".PNG", FileAttribute.Normal)) <> "" Then
                    PicFileName = PicName2 & ".PNG"
                    HavePic = "Y"
                Else
                    If Trim(Dir(PicName2 & ".JPG", FileAttribute.Normal)) <> "" Then
                        PicFileName = PicName2 & ".JPG"
                        HavePic = "Y"
                    End If
                End If
            End If
            ' Rs29 and Conn29 are closed and RsOp29 is set to "N" only on this found-record path.
            Rs29.Close() : Conn29.Close() : RsOp29 = "N"
        End If

        ' OAMT tracks the widest measured charge line. It starts at 0 so the first comparison
        ' accepts any positive width.
        Dim OAMT As Object
        OAMT = 0
        ' The five QT print forms only place the picture; every other PRTFORM value goes to the
        ' Else branch, which writes the totals and text rows first.
        If ExpTableStru.PRTFORM = "QTEXCEL" Or ExpTableStru.PRTFORM = "QTPRNT" Or ExpTableStru.PRTFORM = "QTMAIL" Or ExpTableStru.PRTFORM = "QTPICTURE" Or ExpTableStru.PRTFORM = "QTBIG" Then
            If HavePic = "Y" Then
                ' Using disposes the bitmap as soon as its pixel size is read, releasing the file
                ' that a System.Drawing.Bitmap keeps open, before AddPicture reads the same file.
                Using PFIL As New System.Drawing.Bitmap(PicFileName)
                    PicHeight = PFIL.Height
                    PicWidth = PFIL.Width
                End Using
                ' The picture fits when PAGEREST exceeds its pixel height scaled by 15 / 15.2851,
                ' PicrateH and 1.02. Example: PicHeight 100 with PicrateH 0.5 gives 100 × 0.98135
                ' × 0.5 × 1.02 ≈ 50.05, so PAGEREST 60 places it here and PAGEREST 40 starts a new
                ' page first.
                If PAGEREST > PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then
                    Dim BFIL As New System.Drawing.Bitmap(PicFileName)
                    PicHeight = BFIL.Height
                    PicWidth = BFIL.Width
                    BFIL.Dispose()
                    ' The picture's top is aligned with the top of the cell two rows below the
                    ' last written row, leaving one row between text and picture. Placing the
                    ' picture does not advance RowTrn.
                    Dim xC As Microsoft.Office.Interop.Excel.Range = Me.oSheet.Cells(RowTrn + 2, 1)
                    ' AddPicture gets LinkToFile and SaveWithDocument both msoCTrue, the left edge
                    ' from PICELEFT, and width and height as pixel sizes times PicRateW and
                    ' PicrateH. For example, 300 × 120 pixels at rates 0.5 give a 150 × 60 point
                    ' shape.
                    oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue,
                                             PicLeft, xC.Top, PicWidth * PicRateW, PicHeight * PicrateH)

                Else
                    ' A negative PAGEREST is clamped to 0 so the footer row is never shorter than
                    ' LINH. Its height LINH + PAGEREST absorbs the rest of the page: LINH 15 and
                    ' PAGEREST 8 give a footer 23 high.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    ' Each row is merged across A:J so one value spans the whole width. Formatting
                    ' and value go to the first cell, Range1, which carries them for the merged
                    ' area.
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    ' A top border on the continuation footer separates it from the content above
                    ' on the same page.
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                    Pag = Pag + 1
                    ' The new page resets PAGEREST to the full PAGEHIGH before ExcelTitle runs
                    ' with MTIT "2". This picture break does not add PAGEHIGH to SignHeight,
                    ' unlike the page breaks among the text rows.
                    PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()
                    ' The measured size goes into the shared Xsz; the row written next stays empty
                    ' but gets this font, bold, at LINH height.
                    XFont = New Drawing.Font("標楷體", 11, FontStyle.Regular)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1)() = ""
                    ' PAGEREST drops by three quarters of the pixel height before the picture is
                    ' placed, so PicHeight 200 removes 150. The blank row's LINH is not subtracted
                    ' here.
                    PAGEREST = PAGEREST - PicHeight * 3 / 4
                    Dim BFIL As New System.Drawing.Bitmap(PicFileName)
                    PicHeight = BFIL.Height
                    PicWidth = BFIL.Width
                    BFIL.Dispose()
                    Dim xC As Microsoft.Office.Interop.Excel.Range = Me.oSheet.Cells(RowTrn + 2, 1)
                    oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue,
                                             PicLeft, xC.Top, PicWidth * PicRateW, PicHeight * PicrateH)
                End If
            End If
            '== QtP完結
        Else
            '== 開始=匯出Excel

            If FONTSZ < 9 Then FONTSZ = 9
            ' The first total row stays on this page when PAGEREST is at least 1.5 × LINH. With
            ' LINH 16 that needs 24, so PAGEREST 20 breaks the page even though one line would
            ' fit. Later rows use a strict > test, so a PAGEREST of exactly 1.5 × LINH passes here
            ' but would fail there.
            If PAGEREST >= LINH * 1.5 Then
                ' OTEXPN "N" labels the total with MTERM, and any other value uses MPTERM. TAMT is
                ' formatted with thousands separators and two decimals, so 1234.5 prints as
                ' 1,234.50 and 0 as 0.00.
                If OTEXPN = "N" Then
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR &
                    Format(TAMT, "##,###,##0.00")
                Else
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR &
                    Format(TAMT, "##,###,##0.00")
                End If

                ' RowTrn is advanced before each write, so it always names the last row written.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False

                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            Else
                ' Page break before the total: this footer has no top border and no continuation
                ' text, and SignHeight grows by PAGEHIGH for each page added this way.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                ' The "####" format prints the page number without padding, so page 3 appears as
                ' "PAGE   3".
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                ' PAGEREST is reset before ExcelTitle is called, so whatever that call does with
                ' it starts from the full page height.
                PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                If OTEXPN = "N" Then
                    OMK = "TOTAL:  " & ExpTableStru.MTERM & ".......  " & ExpTableStru.MDLR &
                    Format(TAMT, "##,###,##0.00")
                Else
                    OMK = "TOTAL:  " & ExpTableStru.MPTERM & ".......  " & ExpTableStru.MDLR &
                    Format(TAMT, "##,###,##0.00")
                End If

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False

                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
            Dim t As Integer
            ' Additional-charge lines take their labels from Text15 to Text110, each paired with
            ' the amount control six numbers higher. So t = 5 pairs Text15 with Text111, and t =
            ' 10 pairs Text110 with Text116. Only labels with non-blank text produce a row.
            For t = 5 To 10 Step 1
                If Trim(Me.Controls("Text1" + CStr(t)).Text) <> "" Then

                    ' An amount box beside a filled label that is empty or not numeric prints as 0.00.
                    VOTP1 = Trim(Me.Controls("Text1" + CStr(t)).Text) & "..... + " & ExpTableStru.MDLR & Trim(Format(ChargeAmt(Me.Controls("Text1" + CStr(t + 6)).Text), "##,###,##0.00"))
                    ' Each line is measured in the row font so that OAMT can hold the widest one.
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                    Xsz = g.MeasureString(VOTP1, XFont)
                    If Xsz.Width > OAMT Then OAMT = Xsz.Width
                    ' When a charge line does not fit, the page-number footer is written first and
                    ' the line moves to the top of the new page, so no filled line is skipped.
                    If PAGEREST > LINH * 1.5 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
            Next
            ' Deduction lines follow the same pattern: labels Text117 to Text122, amounts Text123
            ' to Text128, printed with "- " before the currency. The amount text goes straight to
            ' CDbl, so it has to be numeric whenever its label is filled.
            For t = 17 To 22 Step 1
                If Trim(Me.Controls("Text1" + CStr(t)).Text) <> "" Then

                    VOTP1 = Trim(Me.Controls("Text1" + CStr(t)).Text) & "..... - " & ExpTableStru.MDLR & Trim(Format(CDbl(Me.Controls("Text1" + CStr(t + 6)).Text), "##,###,##0.00"))
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                    Xsz = g.MeasureString(VOTP1, XFont)
                    If Xsz.Width > OAMT Then OAMT = Xsz.Width * 15
                    If PAGEREST > LINH * 1.5 Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
            Next

            ' Only OTEXPN "Y" adds a dashed separator and a FINAL TOTAL of TAMT + OTAMT; for
            ' example, TAMT 1000 and OTAMT 250.5 print 1,250.50.
            If OTEXPN = "Y" Then
                If PAGEREST > LINH * 1.5 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "--------------------------------------------------"
                    PAGEREST = PAGEREST - LINH
                End If
                ' The final total is labelled with MTERM, while the first total under OTEXPN "Y"
                ' was labelled with MPTERM.
                If PAGEREST > LINH * 1.5 Then
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR &
                    Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                    Xsz = g.MeasureString(OMK, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                    OMK = "FINAL TOTAL:  " & ExpTableStru.MTERM & "........  " & ExpTableStru.MDLR &
                    Trim(Format(TAMT + OTAMT, "##,###,##0.00"))
                    XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                    Xsz = g.MeasureString(OMK, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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

            ' A row of V characters closes the amount block and gets the same page-break check as
            ' the rows above.
            If PAGEREST > LINH * 1.5 Then
                OMK = "VVVVVVVVVVVVVVVV"
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                Xsz = g.MeasureString(OMK, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False

                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = OMK
                PAGEREST = PAGEREST - LINH
            End If
            ' FRTCAC "2" labels the measurement in cubic meters, and any other value in cubic
            ' feet. Only the unit text changes; TTMEA is printed as given with two decimals, for
            ' example 12.3 as 12.30.
            If ExpTableStru.FRTCAC = "2" Then
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE METER   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            Else
                OMK = "TOTAL MEASUREMENT:  " & Format(TTMEA, "#####0.00") & " CUBE FEET   AND   TOTAL GROSS WEIGHT:  " & Format(TTGW, "########0.00") & " KGS "
            End If
            ' This row is written without a PAGEREST check, so PAGEREST can drop below zero here.
            ' The next page-break branch clamps it to 0 before sizing its footer.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False

            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = OMK
            PAGEREST = PAGEREST - LINH
            ' The headings appear only when Text129, the first shipping-mark line, is non-blank.
            ' They go into columns A and G of one unmerged row, so the two columns hold separate
            ' texts.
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

                Range1 = "G" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Underline = True
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "SIDE MARK:  "
                ' One LINH is charged for the heading row, and no page-break check is made before
                ' it.
                PAGEREST = PAGEREST - LINH
            End If

            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
            Dim ts As Integer
            ' Ten mark lines: ts pairs a shipping mark from Text129 to Text138, written in column
            ' A, with a side mark from Text139 to Text148, written in column G. A row is written
            ' when either side has text, and a blank side prints as an empty cell.
            For ts = 0 To 9 Step 1
                If Trim(Me.Controls("Text1" + CStr(ts + 29)).Text) <> "" Or
                    Trim(Me.Controls("Text1" + CStr(ts + 39)).Text) <> "" Then
                    ' Mark rows need only more than one LINH of space, a looser test than the 1.5
                    ' × LINH used for the amount rows.
                    If PAGEREST > LINH Then
                        If ts = 0 Then
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(ts + 29)).Text

                            Range1 = "G" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(ts + 39)).Text
                            PAGEREST = PAGEREST - LINH
                        Else
                            RowTrn = RowTrn + 1
                            Range1 = "A" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(ts + 29)).Text

                            Range1 = "G" & RowTrn
                            oXL.Range(Range1).HorizontalAlignment = 1
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = FONTSZ
                            oXL.Range(Range1).Font.Bold = False
                            oXL.Range(Range1).RowHeight = LINH
                            oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(ts + 39)).Text
                            PAGEREST = PAGEREST - LINH
                        End If
                    Else
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(ts + 29)).Text

                        Range1 = "G" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(ts + 39)).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
            ' The remarks heading depends on Text149, which is also the first remark line the loop
            ' below prints. If Text149 is blank, no heading is written even when later remark
            ' boxes hold text.
            If Trim(Text149.Text) <> "" Then
                ' The heading needs a blank spacer of 1.1 × LINH plus the heading row, about 2.1 ×
                ' LINH together, so the pair moves to a new page as a unit. With LINH 20, PAGEREST
                ' must exceed 42.
                If PAGEREST > LINH * 2.1 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH * 1.1
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - LINH * 1.1

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH * 1.1
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - LINH * 1.1

                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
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
            ' Remark lines come from Text149 to Text188 (t + 16 for t = 33 to 72). Each non-blank
            ' box becomes one merged, left-aligned A:J row, with underline explicitly turned off.
            For t = 33 To 72 Step 1
                ' The form's own text box is also given the export font, so its on-screen font
                ' changes whenever an export runs.
                Me.Controls("Text1" + CStr(t + 16)).Font = New Drawing.Font("TIMES NEW ROMAN", FONTSZ, FontStyle.Regular)
                If Trim(Me.Controls("Text1" + CStr(t + 16)).Text) <> "" Then
                    If PAGEREST > LINH Then
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).Font.Underline = False
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(t + 16)).Text
                        PAGEREST = PAGEREST - LINH
                    Else
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 4
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     "
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()

                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Underline = False
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = FONTSZ
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = Me.Controls("Text1" + CStr(t + 16)).Text
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
            Next
            If HavePic = "Y" Then
                ' This is the same picture placement as for the QT forms, done after all text
                ' rows. When the picture spills to a new page, the picture width and height
                ' read just below are used.
                Using PFIL As New System.Drawing.Bitmap(PicFileName)
                    PicHeight = PFIL.Height
                    PicWidth = PFIL.Width
                End Using
                ' This is the same fit test as for the QT forms, checked against the PAGEREST left
                ' after all the text rows.
                If PAGEREST > PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then
                    Dim AFIL As New System.Drawing.Bitmap(PicFileName)
                    PicHeight = AFIL.Height
                    PicWidth = AFIL.Width
                    AFIL.Dispose()
                    Dim xC As Microsoft.Office.Interop.Excel.Range = Me.oSheet.Cells(RowTrn + 2, 1)
                    oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue,
                                             PicLeft, xC.Top, PicWidth * PicRateW, PicHeight * PicrateH)

                Else
                    ' When the picture does not fit, a bordered continuation footer is written and
                    ' a new page starts. As in the QT path, SignHeight is not increased here.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                    Pag = Pag + 1
                    PAGEREST = PAGEHIGH : MTIT = "2" : Call ExcelTitle()
                    XFont = New Drawing.Font("標楷體", 11, FontStyle.Regular)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1)() = ""
                    ' PAGEREST drops by three quarters of the pixel height, and the picture then
                    ' goes two rows below the empty row just written.
                    PAGEREST = PAGEREST - PicHeight * 3 / 4
                    Dim xC As Microsoft.Office.Interop.Excel.Range = Me.oSheet.Cells(RowTrn + 2, 1)
                    oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue,
                                             PicLeft, xC.Top, PicWidth * PicRateW, PicHeight * PicrateH)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns CDbl of the text when IsNumeric accepts it and 0 otherwise: "12.5" gives 12.5, while
    ''' "" or "abc" gives 0. Because it never raises on non-numeric text, a filled charge label with
    ''' no amount still prints as 0.00.
    ''' </summary>
    Private Function ChargeAmt(ByVal s As String) As Double
        If IsNumeric(s) Then Return CDbl(s)
        Return 0
    End Function

End Class
