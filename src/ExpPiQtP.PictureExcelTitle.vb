' Writes the heading block at the top of an Excel sheet for a proforma invoice, quotation or
' catalog, one row at a time below RowTrn, with the layout chosen by MTIT. Most text rows follow
' the same steps. The string is measured with g.MeasureString in a chosen font, the row's cells
' are merged, font and alignment are set, RowHeight is set to the measured height, the value is
' written and that height is subtracted from PAGEREST, so PAGEREST falls by the height of each row
' written. The company name, address and contact lines are retried at smaller sizes while they
' measure wider than 718.2. In layout "0", a logo record is first looked up in Rs29 and the
' matching image file is placed as a shape over the name row, after which Rs29 and Conn29 are
' closed. RowTrn, Range1, Range2, XFont, Xsz and PIQTTLE are shared variables overwritten step by
' step, so each row's code depends on them having been set just before it.
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the heading rows for the current document, starting one row below RowTrn. It leaves
    ''' RowTrn on the last row written and reduces PAGEREST by the height of each row it sets. MTIT
    ''' "0" gives logo, company name, address, contacts, title, reference and date, then either
    ''' customer and terms or the catalog letter. MTIT "1" and "2" give only company name, title,
    ''' reference and date. Any other MTIT value only advances RowTrn by one and writes nothing.
    ''' </summary>
    Public Sub PictureExcelTitle()
        ' On entry RowTrn holds the last row already used, so the first heading row is the one
        ' after it.
        RowTrn = RowTrn + 1

        ' Range1 and Range2 hold A1-style addresses built from the row number, so with RowTrn at 5
        ' they become "A5" and "C5". Every later row repeats this pair of assignments after moving
        ' RowTrn. The MTIT "1" and "2" layouts write their first row through these two values
        ' without setting them again.
        Range1 = "A" & RowTrn
        Range2 = "C" & RowTrn
        ' MTIT is compared as a string, so only the exact texts "0", "1" and "2" select a layout.
        ' The three checks are separate If blocks, and at most one of them can match a given
        ' value.
        If MTIT = "0" Then
            ' TutorStatus "Y" or "X" selects the sample logo record and file instead of the
            ' company ones. PicName2 holds the path without an extension, which is added when the
            ' file is looked up.
            If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
                ' LogoName is the key searched in the PICNAME index, and PicName2 is the base file
                ' path. Both are set in the same branch, so the record looked up and the file
                ' placed always follow the same TutorStatus choice.
                ProSinMdl01.LogoName = "LOGOSAMPLE"
                ProSinMdl01.PicName2 = "C:\TOPEXP\LOGOSAMPLE"
            Else
                ProSinMdl01.LogoName = "COMPANYLOGO"
                ProSinMdl01.PicName2 = "C:\TOPEXP\COMPANYLOGO"
            End If
            ' CallSignFile runs before the logo recordset is requeried. The lookup below works
            ' only through Rs29, which this layout closes, together with Conn29, once the lookup
            ' is done.
            CallSignFile()
            ' Requery reruns the recordset's query, so the Seek below searches the rows as they
            ' are now rather than as they were when Rs29 was last filled.
            ProSinMdl01.Rs29.Requery()
            ' The index has to be set before Seek, which looks LogoName up in the PICNAME key.
            ProSinMdl01.Rs29.Index = "PICNAME"
            ProSinMdl01.Rs29.Seek(ProSinMdl01.LogoName)
            ' When no PICNAME record matches, no picture is placed even if the file exists, since
            ' the offsets and rates come only from the record.
            If ProSinMdl01.Rs29.EOF <> True Then
                ' LogoName is replaced with the trimmed key from the record found. PicName2 is
                ' left as set above, so the file path depends only on TutorStatus and not on
                ' anything stored in the record.
                ProSinMdl01.LogoName = Trim(ProSinMdl01.Rs29.Fields("PICNAME").Value)
                ' The stored rates scale the image's pixel size to the shape size. For example, a
                ' 300 by 120 pixel file with both rates at 0.5 becomes a 150 by 60 shape.
                PicRateW = ProSinMdl01.Rs29.Fields("PICERATEWIDTH").Value
                ' The height rate scales only the pixel height and the width rate only the pixel
                ' width, so unequal rates change the logo's proportions on the sheet.
                PicrateH = ProSinMdl01.Rs29.Fields("PICERATEHEIGHT").Value
                ' PICELEFT is passed unchanged as the Left argument of AddPicture, so it is a
                ' position in points from the sheet's left edge, the unit Excel uses for shape
                ' positions.
                ProSinMdl01.PicLeft = ProSinMdl01.Rs29.Fields("PICELEFT").Value
                ProSinMdl01.PicTop = ProSinMdl01.Rs29.Fields("PICETOP").Value
                ' Extensions are tried in the order bmp, png, jpg, and only the first file found
                ' is placed. With none of them present, no picture is added, but the rest of the
                ' heading is still written.
                If Trim(Dir(ProSinMdl01.PicName2 + ".bmp")) <> "" Then
                    ' The bitmap is loaded only to read its pixel width and height for the shape
                    ' size.
                    Dim Xpic As New System.Drawing.Bitmap(ProSinMdl01.PicName2 & ".bmp")
                    ProSinMdl01.PicHeight = Xpic.Height
                    ProSinMdl01.PicWidth = Xpic.Width
                    ' Disposing the Bitmap right after reading its size releases the image file
                    ' before Excel opens that same file through AddPicture.
                    Xpic.Dispose()
                    Dim cells As Excel.Range
                    ' The picture's top comes from the same row the company name goes on. The logo
                    ' is therefore drawn over that row, at the horizontal offset PICELEFT taken
                    ' from the stored record.
                    cells = oSheet.Cells(RowTrn, 1)
                    ' Width and height are pixel counts times the stored rates, passed to Excel as
                    ' points, so the size on the sheet depends on the rates and not on the image's
                    ' resolution setting. For a 200 by 80 pixel file with PICERATEWIDTH 0.75 and
                    ' PICERATEHEIGHT 0.5, the shape is 150 wide and 40 high.
                    oSheet.Shapes.AddPicture(ProSinMdl01.PicName2 & ".bmp", MsoTriState.msoCTrue, MsoTriState.msoCTrue, ProSinMdl01.PicLeft, cells.Top, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
                Else
                    ' Dir with a full path returns the matching file name, or an empty string when
                    ' there is none. That is why each extension test compares the trimmed result
                    ' with an empty string.
                    If Trim(Dir(ProSinMdl01.PicName2 + ".png")) <> "" Then
                        ' This branch repeats the bitmap steps: it reads the pixel size, disposes
                        ' the bitmap, takes the name row's first cell for the top, then adds the
                        ' picture scaled by the rates.
                        Dim Xpic As New System.Drawing.Bitmap(ProSinMdl01.PicName2 & ".png")
                        ProSinMdl01.PicHeight = Xpic.Height
                        ProSinMdl01.PicWidth = Xpic.Width
                        Xpic.Dispose()
                        Dim cells As Excel.Range
                        cells = oSheet.Cells(RowTrn, 1)
                        ' Windows file names are not case sensitive, so the upper-case extension
                        ' opens the same file Dir found with the lower-case one.
                        oSheet.Shapes.AddPicture(ProSinMdl01.PicName2 & ".PNG", MsoTriState.msoCTrue, MsoTriState.msoCTrue, ProSinMdl01.PicLeft, cells.Top, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
                    Else
                        If Trim(Dir(ProSinMdl01.PicName2 + ".jpg")) <> "" Then
                            ' As in the two branches above, a file that exists but cannot be read
                            ' as an image makes the Bitmap constructor throw. With no handler in
                            ' this method, the exception ends it at that point, before any heading
                            ' text is written.
                            Dim Xpic As New System.Drawing.Bitmap(ProSinMdl01.PicName2 & ".JPG")
                            ProSinMdl01.PicHeight = Xpic.Height
                            ProSinMdl01.PicWidth = Xpic.Width
                            Xpic.Dispose()
                            Dim cells As Excel.Range
                            cells = oSheet.Cells(RowTrn, 1)
                            oSheet.Shapes.AddPicture(ProSinMdl01.PicName2 & ".JPG", MsoTriState.msoCTrue, MsoTriState.msoCTrue, ProSinMdl01.PicLeft, cells.Top, ProSinMdl01.PicWidth * PicRateW, ProSinMdl01.PicHeight * PicrateH)
                        End If
                    End If
                End If
            End If
            ' Rs29 and Conn29 are closed whether or not a logo record was found, so any later code
            ' that needs them has to open them again.
            ProSinMdl01.Rs29.Close()
            ProSinMdl01.Conn29.Close()
            ' Only the MTIT "0" layout touches the logo lookup. The "1" and "2" layouts leave
            ' Rs29, Conn29 and RsOp29 as they were on entry.
            ProSinMdl01.RsOp29 = "N"
            ' The company name tries sizes 20, 18, 14 and 12 in turn. Any text measured wider than
            ' 718.2 at one size drops to the next.
            XFont = New Font("TIMES NEW ROMAN", 20, FontStyle.Regular)
            ' MeasureString returns a SizeF in the units of the Graphics object g, and its width
            ' is what the 718.2 limit is checked against. For example, a name measuring 760 at
            ' size 20 and 690 at size 18 is written at 18. Its row height and the PAGEREST
            ' reduction then come from the size-18 measurement.
            Xsz = g.MeasureString(OURCO, XFont)
            ' The merge happens before the size test here, so the company name lands in merged A:C
            ' at every size. If even size 12 is too wide, the merged row stays empty and PAGEREST
            ' is unchanged.
            oXL.Range(Range1, Range2).Merge()
            ' The right, left and top edges of the merged name cells get LineStyle 0, while the
            ' bottom edge is left as it is. Only the MTIT "0" layout sets these edges.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 0
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 0
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 0
            ' The limit is inclusive, so a name measuring exactly 718.2 at size 20 is still
            ' written at size 20.
            If Xsz.Width <= 718.2 Then
                ' Alignment 3 centres the text across the merged cells. The values 2 and 4 used
                ' below align left and right.
                oXL.Range(Range1).HorizontalAlignment = 3
                ' The CaseType "AO" font and blue colour are applied only at size 20. At any
                ' smaller size the name is always in Times New Roman.
                If ProSinMdl01.CaseType = "AO" Then
                    ' IMPACT replaces Times New Roman only in Excel. The width test above measured
                    ' Times New Roman at 20, so the IMPACT text itself is never measured against
                    ' the 718.2 limit.
                    oXL.Range(Range1).Font.Name = "IMPACT"
                    oXL.Range(Range1).Font.Color = ColorTranslator.ToOle(Color.Blue)
                Else
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                End If
                oXL.Range(Range1).Font.Size = 20
                ' Xsz.Height is used directly as the Excel row height, with no unit conversion.
                ' The row is therefore sized from the Times New Roman measurement even when IMPACT
                ' is applied.
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The width test measures OURCO without the one space added on each side here.
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' Each row's PAGEREST reduction equals the RowHeight just set on it. The total
                ' drop in PAGEREST across this method is therefore the sum of the measured heights
                ' of the rows that received text, plus the fixed spacer heights.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' The size-18 attempt runs only when the size-20 width is over 718.2. Xsz is
                ' overwritten here, so from this point RowHeight and PAGEREST use the smaller
                ' measurement.
                XFont = New Font("TIMES NEW ROMAN", 18, FontStyle.Regular)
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
                    XFont = New Font("TIMES NEW ROMAN", 14, FontStyle.Regular)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12, FontStyle.Regular)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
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
            ' RowTrn advances whether or not the name was written, so the first address line
            ' always lands on the row directly below the name row.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            ' Address and contact rows shrink through 12, 11, 10 and 9. A line still wider than
            ' 718.2 at size 9 leaves its row empty and PAGEREST is not reduced for it, though
            ' RowTrn has already moved past that row.
            XFont = New Font("TIMES NEW ROMAN", 12, FontStyle.Regular)
            ' OURADD1 is measured as it stands but written with a space on each side. The written
            ' text is therefore a little wider than the string that passed the 718.2 test.
            Xsz = g.MeasureString(OURADD1, XFont)
            ' Unlike the company name here, each address size attempt merges A:C inside its own
            ' branch. A line that fails all four sizes leaves its row unmerged as well as empty.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' For example, an OURADD1 measuring 730 at size 12 and 705 at size 11 is written
                ' at size 11, with that row's height taken from the size-11 measurement.
                XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Regular)
                Xsz = g.MeasureString(OURADD1, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                    Xsz = g.MeasureString(OURADD1, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9, FontStyle.Regular)
                        Xsz = g.MeasureString(OURADD1, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The second address line goes on the next row even when the first line's row was left
            ' empty. Each line goes through the sizes on its own, so the two may end up at
            ' different font sizes.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12, FontStyle.Regular)
            Xsz = g.MeasureString(OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD2 & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Regular)
                Xsz = g.MeasureString(OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD2 & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                    Xsz = g.MeasureString(OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD2 & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9, FontStyle.Regular)
                        Xsz = g.MeasureString(OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD2 & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 12, FontStyle.Regular)
            ' Telephone, fax and e-mail are measured and written as one line joined by two spaces,
            ' so together they must fit the 718.2 width.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            ' The joined contact line is written only if it fits at size 9 or larger. Otherwise
            ' its row stays empty and unmerged, and RowTrn still moves on to the title row.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' Unlike the name and address rows, the contact line is written without padding
                ' spaces, so the value in the cell is exactly the string that was measured.
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Regular)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 9, FontStyle.Regular)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 9
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The title is set only in this branch. The MTIT "1" and "2" layouts print PIQTTLE as
            ' it stands on entry, so it must already hold the wanted title when those layouts run.
            ' A PRTFORM other than the four named here prints " QUOTATION ".
            If ExpTableStru.PRTFORM = "PIPICTURE" Or ExpTableStru.PRTFORM = "PIEXCEL" Or ExpTableStru.PRTFORM = "PIFBND" Then
                ' Each title carries a leading and a trailing space, and those spaces are part of
                ' both the measured string and the written value.
                PIQTTLE = " PROFORMA INVOICE "
            Else
                If ExpTableStru.PRTFORM = "QTCATALOG" Then
                    PIQTTLE = " CATALOG "
                Else
                    PIQTTLE = " QUOTATION "
                End If
            End If
            ' The title row has no width test and no smaller sizes. It is always merged across A:C
            ' and written at size 15, bold and underlined, whatever its measured width.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            ' The measuring font is bold to match the bold set on the cells below, so the title
            ' row's height comes from bold text.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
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
            ' This XFont is the one used for the reference measurement that follows. The date
            ' measurement later builds its own font with the same settings.
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            ' Reference and date share one row, with the reference in merged A:B and the date in
            ' C. The row height set last is the one kept, and PAGEREST is reduced once for the
            ' shared row.
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            ' Only A:B is merged on this row, and column C is left as a single cell for the date.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' Bold is turned off and underline turned on for this row, so the reference does not
            ' take the bold underlined style from any earlier setting.
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' PINO is written without any check, so an empty reference still prints its label. The
            ' same holds for MDATE in the date cell.
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO

            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            Xsz = g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont)
            ' Range1 now points to column C alone. Range2 still holds column B of this row but is
            ' not used again until the next row reassigns it.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            ' The reduction uses the date's measured height. Both strings are measured in the same
            ' font and size, so for one-line text the two heights are the same.
            PAGEREST = PAGEREST - Xsz.Height

            ' Catalog documents print a short greeting letter instead of the customer, address and
            ' terms rows.
            If ExpTableStru.PRTFORM <> "QTCATALOG" Then

                ' With both remarks fields filled, this block writes eleven rows after the
                ' reference row. With only MRMK4 filled it writes ten, and with MRMK4 blank it
                ' writes nine: customer, two address lines, a spacer, four terms rows and a
                ' closing spacer.
                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                ' The name is measured before RowTrn moves and before the code knows whether an
                ' order number will share the row. This measurement sets the row height in either
                ' case.
                Xsz = g.MeasureString("MESSRS, " & ExpTableStru.CSTMNAME, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                ' With a customer order number, the name is kept to A:B so that C is free for the
                ' order number. Without one, the name spans A:C.
                If Trim(ExpTableStru.MCSODR) <> "" Then
                    ' Trim treats a value made only of spaces as no order number, so such a
                    ' customer's name gets the full A:C width.
                    Range2 = "B" & RowTrn
                Else
                    Range2 = "C" & RowTrn
                End If
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "MESSRS, " & ExpTableStru.CSTMNAME
                ' The same Trim test is repeated, so the order number is written only when the row
                ' layout above left C as its own cell.
                If Trim(ExpTableStru.MCSODR) <> "" Then

                    XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                    Xsz = g.MeasureString("YOUR ORDER NO.: " & ExpTableStru.MCSODR, XFont)
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 4
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    ' The order number is bold and underlined, unlike the plain customer name
                    ' beside it.
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).Font.Underline = True
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "YOUR ORDER NO.: " & ExpTableStru.MCSODR
                End If
                ' PAGEREST is reduced once for this row. It uses the order-number measurement when
                ' an order number was written, otherwise the name's.
                PAGEREST = PAGEREST - Xsz.Height
                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                ' The leading spaces indent the address lines under the customer name. The second
                ' address line reuses this measurement for its row height.
                Xsz = g.MeasureString("                  " & ExpTableStru.MADDA, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The written value keeps the same indent spaces as the measured string, so the
                ' measured width and the written text match.
                oXL.Range(Range1).Value = "                  " & ExpTableStru.MADDA
                PAGEREST = PAGEREST - Xsz.Height
                ' MADDB is written even when blank. The row then holds only the indent spaces and
                ' still takes the MADDA measurement's height off PAGEREST.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "                  " & ExpTableStru.MADDB
                PAGEREST = PAGEREST - Xsz.Height
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                ' This is a fixed 4-high spacer row. PAGEREST is reduced by the same 4, so it
                ' stays in step with the heights set on the sheet.
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                ' The delivery, payment and packing rows are always written when this block runs,
                ' so an empty field still prints its label, for example "PACKING: " with nothing
                ' after it.
                Xsz = g.MeasureString("TERM OF DELIVERY: " & ExpTableStru.MTERM, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TERM OF DELIVERY: " & ExpTableStru.MTERM
                PAGEREST = PAGEREST - Xsz.Height
                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                Xsz = g.MeasureString("TIME OF DELIVERY: " & ExpTableStru.MRMK1, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TIME OF DELIVERY: " & ExpTableStru.MRMK1
                PAGEREST = PAGEREST - Xsz.Height

                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                Xsz = g.MeasureString("TERMS OF PAYMENT: " & ExpTableStru.MRMK2, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "TERMS OF PAYMENT: " & ExpTableStru.MRMK2
                PAGEREST = PAGEREST - Xsz.Height
                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                Xsz = g.MeasureString("PACKING: " & ExpTableStru.MRMK3, XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "PACKING: " & ExpTableStru.MRMK3
                PAGEREST = PAGEREST - Xsz.Height
                ' MRMK5 is checked only inside this block, so a blank MRMK4 also hides MRMK5, even
                ' when MRMK5 has text.
                If Trim(ExpTableStru.MRMK4) <> "" Then
                    XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                    ' RowTrn moves only when a remarks row is written, so a blank MRMK4 leaves no
                    ' empty row between the packing line and the closing spacer.
                    Xsz = g.MeasureString("REMARKS: " & ExpTableStru.MRMK4, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "REMARKS: " & ExpTableStru.MRMK4
                    PAGEREST = PAGEREST - Xsz.Height
                    If Trim(ExpTableStru.MRMK5) <> "" Then
                        XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
                        ' The space prefix indents this second remarks line.
                        Xsz = g.MeasureString("                      " & ExpTableStru.MRMK5, XFont)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        ' This continuation row uses alignment 1 rather than the 2 used by the
                        ' rows above, and its indent spaces are kept in the written value.
                        oXL.Range(Range1).HorizontalAlignment = 1
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "                      " & ExpTableStru.MRMK5
                        PAGEREST = PAGEREST - Xsz.Height
                    End If
                End If
                ' This 4-high spacer always closes the terms block, whether or not any remarks
                ' rows were written.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
            Else
                ' The letter rows use fixed heights rather than measured ones: 4, 16, 4, 16, 4,
                ' 16, 10, 16 and 10. Together they take 96 off PAGEREST.
                RowTrn = RowTrn + 1
                ' The letter takes nine rows after the reference row: four text lines and five
                ' spacers, each merged across A:C like the other heading rows.
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 16
                ' The letter text is size 12, larger than the size-10 detail rows of the other
                ' branch, yet each text row has a fixed height of 16 whatever the font.
                oXL.Range(Range1).Value = "Dear Sirs,"
                PAGEREST = PAGEREST - 16
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 16
                ' This sentence is not measured, so its length affects neither the row height nor
                ' PAGEREST. It is written into the merged A:C cells as a single value.
                oXL.Range(Range1).Value = "We are pleased to send you some catalog of our products of which may fit for your area."
                PAGEREST = PAGEREST - 16
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 4
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 4
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 16
                ' The bracketed wording is written as plain cell text, and nothing in this method
                ' attaches a link to it.
                oXL.Range(Range1).Value = "you can click [Click here...} to see picture,Video]. Kindly contact us if any of them meet your requirement. "
                PAGEREST = PAGEREST - 16
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 10
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - 10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 16
                oXL.Range(Range1).Value = "Thanking you in advance and looking forward to hearing from you soon ! "
                PAGEREST = PAGEREST - 16
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 1
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = 10
                oXL.Range(Range1).Value = ""
                ' After the letter, RowTrn points at this last 10-high spacer row, which is the
                ' final row this method uses in the catalog case.
                PAGEREST = PAGEREST - 10
            End If
        End If
        ' This layout has no logo, address or contacts. The company name goes on the row chosen at
        ' entry, since Range1 and Range2 still hold columns A and C of that row.
        If MTIT = "1" Then
            ' The name goes through the same 20, 18, 14 and 12 sizes with the same 718.2 limit as
            ' in layout "0". Here, though, the merge and all formatting happen only once a size
            ' fits.
            XFont = New Font("TIMES NEW ROMAN", 20, FontStyle.Regular)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' Here the merge is inside each size branch, so a name too wide even at size 12
                ' leaves its row unmerged and empty.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                ' Font.Name was just set to Times New Roman and is set again by this test, so with
                ' CaseType "AO" the cell ends up in IMPACT and blue.
                If ProSinMdl01.CaseType = "AO" Then
                    oXL.Range(Range1).Font.Name = "IMPACT"
                    oXL.Range(Range1).Font.Color = ColorTranslator.ToOle(Color.Blue)
                Else
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                End If
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18, FontStyle.Regular)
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
                    XFont = New Font("TIMES NEW ROMAN", 14, FontStyle.Regular)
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
                        XFont = New Font("TIMES NEW ROMAN", 12, FontStyle.Regular)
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
            ' The title row follows directly after the name row. Unlike layout "0", no address,
            ' contact or logo rows come between them.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            ' Layout "1" ends two rows after its first row: the name row, then the title, then
            ' this shared reference and date row, with RowTrn left on the last of them.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO

            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            Xsz = g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont)
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            PAGEREST = PAGEREST - Xsz.Height
        End If
        ' This layout matches MTIT "1", except that the CaseType "AO" styling is not applied and
        ' the reference cell uses alignment 1 instead of 2.
        If MTIT = "2" Then
            ' No border edges are set on the name row in this layout. As in layout "1", the merge
            ' is done only once a size fits.
            XFont = New Font("TIMES NEW ROMAN", 20, FontStyle.Regular)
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
                XFont = New Font("TIMES NEW ROMAN", 18, FontStyle.Regular)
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
                    XFont = New Font("TIMES NEW ROMAN", 14, FontStyle.Regular)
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
                        XFont = New Font("TIMES NEW ROMAN", 12, FontStyle.Regular)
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
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Regular)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO

            ' The date cell reuses the reference's measurement for its row height; both are one
            ' line at size 10.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            ' The date string is never measured in this layout, so PAGEREST drops by the
            ' reference's measured height for the shared row.
            PAGEREST = PAGEREST - Xsz.Height
        End If
    End Sub

End Class
