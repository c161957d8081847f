' Builds the heading block of a proforma invoice, catalog or quotation worksheet through Excel
' automation, writing one merged row at a time below the current RowTrn. The mode in MTIT picks
' the layout. Mode "0" writes the logo, the company contact lines, the document title, a
' reference/date row and, except for catalogs, the customer and terms block. Modes "1" and "2"
' write only the company name, the title and the reference/date row. Most rows take their height
' from measuring their text with the form's Graphics object g, and that height is taken off
' PAGEREST (and in mode "0" also added to SignHeight) so later code knows how much page space the
' header used. RowTrn, Range1 and Range2 are shared form state: they come in at the last row used
' and leave pointing at the row where this block ended.
Imports ADODB
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form
#Region "EXCEL"
    ''' <summary>
    ''' The layout treats columns A through J as the full page width: centered lines merge A:J, and
    ''' two-field rows split at D/E. A mode value other than "0", "1" or "2" matches none of the
    ''' three branches, so the call only advances RowTrn by one and aims Range1/Range2 at that empty
    ''' row.
    ''' </summary>
    Public Sub ExcelTitle()
        ' Moves to the first free row. In mode "0" this row receives both the logo and the company
        ' name; in modes "1" and "2" it receives the company name.
        RowTrn = RowTrn + 1
        ' Range1 and Range2 hold A1-style addresses for the first and last column of the current
        ' row, e.g. RowTrn 7 gives "A7" and "J7". Every write below goes through them, so they
        ' must be rebuilt whenever RowTrn changes.
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' Mode "0" is the full letterhead. The three mode tests are separate Ifs on the same
        ' string, so at most one body runs per call.
        If MTIT = "0" Then
            ' Status "Y" or "X" selects the sample logo stem instead of the company logo. LogoName
            ' is the lookup key for Rs29, and PicName2 is the file path without an extension.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                LogoName = "LOGOSAMPLE"
                ProSinMdl01.PicName2 = "C:\TOPEXP\LOGOSAMPLE"
            Else
                LogoName = "COMPANYLOGO"
                ProSinMdl01.PicName2 = "C:\TOPEXP\COMPANYLOGO"
            End If
            ' CallSignFile runs before Rs29 is touched. This method then requeries, seeks and
            ' finally closes Rs29 and Conn29 itself.
            Call CallSignFile()

            ' Requery refreshes the recordset, and Index has to be set before Seek, which finds
            ' the first row whose PICNAME equals LogoName. When no row matches, EOF is true and no
            ' picture is placed, but the recordset and connection are still closed below.
            Rs29.Requery()
            Rs29.Index = "PICNAME"
            Rs29.Seek(LogoName, SeekEnum.adSeekFirstEQ)
            If Not Rs29.EOF Then
                ' The stored factors scale the image's pixel size into the size of the placed
                ' shape, and PicLeft gives the shape's horizontal offset on the sheet.
                LogoName = Trim(Rs29.Fields("PICNAME").Value)
                PicRateW = Rs29.Fields("PICERATEWIDTH").Value
                PicrateH = Rs29.Fields("PICERATEHEIGHT").Value
                PicLeft = Rs29.Fields("PICELEFT").Value
                PicTop = Rs29.Fields("PICETOP").Value
                ' Extensions are probed in the order .bmp, .png, .jpg. Dir returns an empty string
                ' when nothing matches, and only the first file found is used. If none exists, the
                ' sheet gets no logo and the rest of the heading is still written.
                If Trim(Dir(ProSinMdl01.PicName2 & ".bmp")) <> "" Then
                    ' The bitmap is opened only to read its pixel dimensions. Disposing it right
                    ' away releases the file lock GDI+ holds, so Excel can then read the same
                    ' file.
                    Dim xMapSign As New System.Drawing.Bitmap(ProSinMdl01.PicName2 & ".bmp")
                    ProSinMdl01.PicHeight = xMapSign.Height
                    ProSinMdl01.PicWidth = xMapSign.Width
                    xMapSign.Dispose()
                    Dim oCell As Excel.Range
                    ' The picture's top is the top of column A on the current row, so the logo
                    ' overlaps the row the company name is written into below. Width and height
                    ' are pixel size times the stored factors: a 400x120 image with factors 0.5
                    ' and 0.5 is placed at 200x60. Both tri-state flags are true, so the shape
                    ' links to the file and is also saved with the workbook.
                    oCell = CType(oSheet.Cells(RowTrn, 1), Excel.Range)
                    oSheet.Shapes.AddPicture(ProSinMdl01.PicName2 & ".bmp", MsoTriState.msoCTrue, _
                    MsoTriState.msoCTrue, PicLeft, oCell.Top, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
                Else
                    If Trim(Dir(ProSinMdl01.PicName2 & ".png")) <> "" Then
                        ' Same steps as the bitmap branch, reached only when no .bmp file exists.
                        Dim xMapSign As New System.Drawing.Bitmap(ProSinMdl01.PicName2 & ".png")
                        ProSinMdl01.PicHeight = xMapSign.Height
                        ProSinMdl01.PicWidth = xMapSign.Width
                        xMapSign.Dispose()
                        Dim oCell As Excel.Range
                        oCell = CType(oSheet.Cells(RowTrn, 1), Excel.Range)
                        oSheet.Shapes.AddPicture(ProSinMdl01.PicName2 & ".PNG", MsoTriState.msoCTrue, _
                        MsoTriState.msoCTrue, PicLeft, oCell.Top, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
                    Else
                        If Trim(Dir(ProSinMdl01.PicName2 & ".jpg")) <> "" Then
                            ' Last fallback. With no .jpg either, the row is left without a
                            ' picture.
                            Dim xMapSign As New System.Drawing.Bitmap(ProSinMdl01.PicName2 & ".JPG")
                            ProSinMdl01.PicHeight = xMapSign.Height
                            ProSinMdl01.PicWidth = xMapSign.Width
                            xMapSign.Dispose()
                            Dim oCell As Excel.Range
                            oCell = CType(oSheet.Cells(RowTrn, 1), Excel.Range)
                            oSheet.Shapes.AddPicture(ProSinMdl01.PicName2 & ".JPG", MsoTriState.msoCTrue, _
                            MsoTriState.msoCTrue, PicLeft, oCell.Top, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
                        End If
                    End If
                End If
            End If
            ' Closing happens whether or not Seek found a row, and RsOp29 is set to "N" at the
            ' same time.
            Rs29.Close()
            Conn29.Close()
            RsOp29 = "N"

            ' Shrink-to-fit ladder for the company name: try 20, then 18, 14 and 12 point, and use
            ' the first size whose measured width is at most 718.2. For example, a name that
            ' measures 780 wide at 20 pt and 700 at 18 pt is written at 18 pt. If even 12 pt is
            ' too wide, nothing is merged or written, PAGEREST and SignHeight stay unchanged, and
            ' the row still counts as used.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 20)
            ' MeasureString returns a SizeF. Its Width is checked against the limit, and its
            ' Height becomes the Excel row height directly, with no unit conversion.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' Formatting is applied to the top-left cell after merging, which styles the whole
                ' merged A:J span. Setting the row height to the measured text height keeps the
                ' line from being clipped.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST counts down the space left on the page, and SignHeight adds up the
                ' header's height. In mode "0" every written row changes both by the same amount,
                ' except the second remarks line and the closing spacer, which reduce only
                ' PAGEREST.
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            ' Each further line first advances RowTrn and rebuilds Range1/Range2, so a line whose
            ' text fits at no size still leaves an empty row behind.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' Address lines use a smaller ladder, 12 down to 9 point, with the same 718.2 width
            ' limit.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD1, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        ' If the line is still too wide at 9 pt, the row stays empty and unmerged,
                        ' but RowTrn has already moved past it.
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The second address line uses the same ladder and the same empty-row behaviour as the
            ' first.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD2 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD2 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
            ' Telephone, fax and e-mail share one centered row, joined by two spaces each and
            ' written without the leading and trailing space the other lines get. A blank part
            ' still leaves its separator spaces in both the measured and the written text.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                        SignHeight = SignHeight + Xsz.Height
                    Else
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                            SignHeight = SignHeight + Xsz.Height
                        End If
                    End If
                End If
            End If
            ' PIQTTLE is chosen from the print form: the five listed PRTFORM codes give the
            ' proforma invoice title, QTCATALOG gives the catalog title, and any other code falls
            ' back to the quotation title. It is assigned only here, so modes "1" and "2" reuse
            ' whatever value PIQTTLE already holds.
            If ExpTableStru.PRTFORM = "CNPIEXCEL" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIPICTURE" _
                Or ExpTableStru.PRTFORM = "PIFBND" Or ExpTableStru.PRTFORM = "PIBIG" Then
                PIQTTLE = " " & "PROFORMA INVOICE" & " "
            Else
                If ExpTableStru.PRTFORM = "QTCATALOG" Then
                    PIQTTLE = " " & "CATALOG" & " "
                Else
                    PIQTTLE = " " & "QUOTATION" & " "
                End If
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' The title is always 15 pt bold and underlined, with no width check. The measured
            ' size is used only for the row height.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 15, Drawing.FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            SignHeight = SignHeight + Xsz.Height

            ' Reference and date share one row: the reference goes in merged A:D and the date in
            ' merged E:J with a different alignment code. RowHeight applies to the whole row, so
            ' the second assignment, based on the date text, is the one that holds. Only that
            ' height is charged to PAGEREST and SignHeight.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO

            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont)
            Range1 = "E" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            PAGEREST = PAGEREST - Xsz.Height
            SignHeight = SignHeight + Xsz.Height

            ' Catalogs skip the customer and terms block entirely.
            If ExpTableStru.PRTFORM <> "QTCATALOG" Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("MESSRS, " & ExpTableStru.CSTMNAME, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                ' When a customer order number exists, the name is confined to A:D so the order
                ' number can sit in E:J. Otherwise the name spans A:J.
                If Trim(ExpTableStru.MCSODR) <> "" Then
                    Range2 = "D" & RowTrn
                Else
                    Range2 = "J" & RowTrn
                End If
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "MESSRS, " & ExpTableStru.CSTMNAME
                ' Xsz is measured again here. When an order number is present, the row height that
                ' holds and the amount charged below both come from the order-number text rather
                ' than the customer name.
                If Trim(ExpTableStru.MCSODR) <> "" Then
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("YOUR ORDER NO.: " & ExpTableStru.MCSODR, XFont)
                    Range1 = "E" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "YOUR ORDER NO.: " & ExpTableStru.MCSODR
                End If
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                ' Customer address lines are indented with 18 leading spaces, which are part of
                ' the measured string.
                Xsz = g.MeasureString("                  " & ExpTableStru.MADDA, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "                  " & ExpTableStru.MADDA
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                ' The MADDB line is not measured. It reuses the MADDA height both for the row and
                ' for the space charged.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "                  " & ExpTableStru.MADDB
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                ' A fixed spacer row 4 high separates the address from the terms. It is charged to
                ' both totals like a text row.
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
                SignHeight = SignHeight + 4

                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                ' The delivery term, delivery time, payment and packing rows are written every
                ' time, so a blank field still produces its labelled row and uses its space.
                Xsz = g.MeasureString("TERM OF DELIVERY: " & ExpTableStru.MTERM, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TERM OF DELIVERY: " & ExpTableStru.MTERM
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("TIME OF DELIVERY: " & ExpTableStru.MRMK1, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TIME OF DELIVERY: " & ExpTableStru.MRMK1
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("TERMS OF PAYMENT: " & ExpTableStru.MRMK2, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TERMS OF PAYMENT: " & ExpTableStru.MRMK2
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                Xsz = g.MeasureString("PACKING: " & ExpTableStru.MRMK3, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "PACKING: " & ExpTableStru.MRMK3
                PAGEREST = PAGEREST - Xsz.Height
                SignHeight = SignHeight + Xsz.Height

                ' Remarks appear only when MRMK4 is non-blank. MRMK5 is a continuation line,
                ' written only when both MRMK4 and MRMK5 are non-blank. It is indented with 22
                ' spaces and uses a different alignment code from the other left-side rows.
                If Trim(ExpTableStru.MRMK4) <> "" Then
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                    Xsz = g.MeasureString("REMARKS: " & ExpTableStru.MRMK4, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "J" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "REMARKS: " & ExpTableStru.MRMK4
                    PAGEREST = PAGEREST - Xsz.Height
                    SignHeight = SignHeight + Xsz.Height
                    If Trim(ExpTableStru.MRMK5) <> "" Then
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                        Xsz = g.MeasureString("                      " & ExpTableStru.MRMK5, XFont)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "J" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "                      " & ExpTableStru.MRMK5
                        PAGEREST = PAGEREST - Xsz.Height
                    End If
                End If

                ' Closing spacer row 4 high. RowTrn, Range1 and Range2 are left on this row when a
                ' non-catalog mode "0" call returns.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
            Else
                ' For catalogs the block ends by advancing to a new row and aiming Range1/Range2
                ' at it, without writing anything there.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
            End If
        End If

        ' Mode "1" is a compact heading with no logo, contact lines or customer block. The company
        ' name goes into the row chosen at the top of the method, using the same 20/18/14/12
        ' ladder and 718.2 limit as mode "0".
        If MTIT = "1" Then
            XFont = New Drawing.Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' In this mode only PAGEREST is reduced, and SignHeight is never changed.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The title text comes from the existing PIQTTLE value, which only the mode "0" branch
            ' assigns. Like there, it is always 15 pt bold and underlined.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 15, Drawing.FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            ' Same reference/date layout as in mode "0": the date measurement sets the final row
            ' height and is the only height charged.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO

            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont)
            Range1 = "E" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            PAGEREST = PAGEREST - Xsz.Height
        End If

        ' Mode "2" matches mode "1" except for the reference/date row. It also leaves SignHeight
        ' unchanged.
        If MTIT = "2" Then
            XFont = New Drawing.Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Drawing.Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            XFont = New Drawing.Font("TIMES NEW ROMAN", 15, Drawing.FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The reference cell here uses alignment code 1, where the other modes use 2.
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO

            ' The date is not measured in this mode. The row height is set again from the
            ' reference text's Xsz, and that is the height charged to PAGEREST.
            Range1 = "E" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            PAGEREST = PAGEREST - Xsz.Height
        End If

    End Sub
#End Region
End Class
