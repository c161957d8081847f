' Drives an Excel worksheet through oXL and oSheet to finish an English order document below rows
' written earlier. A database step comes first: one picture record is read from Rs29, three fixed
' file paths are probed, and Rs29 and Conn29 are closed before any cell changes. The rest is a run
' of near-identical write-or-break blocks. They differ only in text, displayed sign, room
' threshold and which title routine, PicEngTitle or NoPicChtTitle, opens a new page. Almost every
' value comes from form controls, read by name or looked up in Me.Controls by built names, and
' many pass through CDbl.
Imports System.Data.OleDb
Imports ADODB
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the closing block of the English order sheet in a fixed order: order amount,
    ''' discount, tax, two "Less" charges, two "Plus" charges, advance payment, the total, shipping
    ''' and side marks, remark terms and the signature image. Every written row adds one to RowTrn
    ''' and takes LINH off PAGEREST. When too little room is left, a "To be Continued" footer closes
    ''' the page and a title opens the next. RowTrn, PAGEREST, Pag and SignHeight carry over from
    ''' the rows already on the sheet and are left advanced for whatever follows.
    ''' </summary>
    Sub OdrP2ForPictureEng()
        ' TTL1 and TTL2 are new TextBoxes used only to hold the label text and amount text of each
        ' row.
        TTL1 = New TextBox()
        TTL2 = New TextBox()
        ' Both boxes start from empty text, and each money row and the total overwrite both before
        ' writing. The rule rows, marks and remarks bypass them and write OMK or control text
        ' directly.
        TTL1.Text = ""
        TTL2.Text = ""
        ' HavePic is cleared so that the signature depends only on what this run finds.
        HavePic = ""
        Call CallSignFile()
        ' Requery refreshes Rs29 before the lookup. Seek needs Index named first, and it looks up
        ' the first record whose PICNAME equals "ODRENSIGN".
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        Rs29.Seek("ODRENSIGN", SeekEnum.adSeekFirstEQ)
        ' When no record matches, EOF is true. HavePic then stays "" and no signature is placed.
        If Not Rs29.EOF Then
            ' Only a found record sets these five values. LogoName keeps the trimmed PICNAME,
            ' PicRateW and PicrateH later scale the picture's width and height, and PicLeft
            ' becomes its left edge. PicTop is read here, but the placement at the end takes the
            ' top from a worksheet cell instead.
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value
            PicrateH = Rs29.Fields("PICERATEHEIGHT").Value
            PicLeft = Rs29.Fields("PICELEFT").Value
            PicTop = Rs29.Fields("PICETOP").Value

            ' The files are probed in the order BMP, PNG, JPG, and the first one that exists wins.
            ' Dir returns an empty string for a missing file.
            If Not Trim(Dir("C:\TOPEXP\ODRENSIGN.BMP")) = "" Then
                ' The full path is kept in PicFileName because the file is opened twice at the
                ' end: once as a Bitmap to read its pixel size and once by AddPicture to place it
                ' on the sheet.
                PicFileName = "C:\TOPEXP\ODRENSIGN.BMP"
                ' HavePic becomes "Y" only inside the found-record branch. A signature file on
                ' disk with no ODRENSIGN record is never placed, and a record is ignored when none
                ' of the three files is present.
                HavePic = "Y"
            ElseIf Not Trim(Dir("C:\TOPEXP\ODRENSIGN.PNG")) = "" Then
                PicFileName = "C:\TOPEXP\ODRENSIGN.PNG"
                HavePic = "Y"
            ElseIf Not Trim(Dir("C:\TOPEXP\ODRENSIGN.JPG")) = "" Then
                PicFileName = "C:\TOPEXP\ODRENSIGN.JPG"
                HavePic = "Y"
            End If
        End If
        ' Rs29 and Conn29 are closed on both the found and not-found paths before any cell is
        ' written. Nothing later in this method touches the recordset, so everything the picture
        ' step needs has already been read into PicFileName, PicRateW, PicrateH, PicLeft and
        ' PicTop.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"
        'ODR Amount
        If PAGEREST > LINH * 1.5 Then
            ' This branch is reached only when more than one and a half line heights remain. With
            ' LINH 15 the bar is 22.5, so PAGEREST 23 writes the row here and PAGEREST 22 takes
            ' the break branch below.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            ' The label is fixed text, and only column C carries data, built from the sign, MDLR
            ' and TAMT. TAMT itself is not changed here and stays the base for the discount, the
            ' tax and the closing total.
            TTL1.Text = "ORDER AMOUNT :............... "
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            FLD9 = "  " & ExpTableStru.MDLR
            ' The format "##,###,##0.00" groups thousands and keeps two decimals: 1234567.5 gives
            ' "1,234,567.50" and 0 gives "0.00". FLD9 puts a sign ("  ", "- " or "+ ") and then
            ' the MDLR text in front of the amount.
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            ' FLD9 and FLD10 are both strings, so + joins them exactly as & does in the tax and
            ' charge rows. With TAMT 10,000 the cell text is the two-space sign, then MDLR, then
            ' 10,000.00.
            TTL2.Text = FLD9 + FLD10
            ' RowTrn holds the last row already used, so it is advanced before the address is
            ' built, and this row lands directly below the previous content. Every write and every
            ' footer in this method follows the same increment-then-address order.
            RowTrn = RowTrn + 1
            ' The label goes in A:B merged and the amount in column C, on a row of height LINH.
            Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
            ' Only A:B is merged. The font, alignment and value below are set through A, the
            ' top-left cell, which is the cell that holds a merged area's value and format in
            ' Excel.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' RowHeight applies to the whole worksheet row, so the same setting made again through
            ' column C below gives this row the same height. That height equals the LINH later
            ' taken off PAGEREST.
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL1.Text
            ' Column C lies outside the merged A:B area, so it is formatted on its own before the
            ' amount text goes in.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL2.Text
            ' Each written row takes exactly one LINH off PAGEREST. Keeping this in step with
            ' RowTrn is what makes the later break decisions land on page boundaries.
            PAGEREST = PAGEREST - LINH
        Else
            ' On the break path the footer takes the row the order amount would have used, and the
            ' amount moves to the first data row under the next page's title.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            ' A:C is merged so that the footer text and its top border span the full width of the
            ' three-column block rather than a single cell.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' The border is set on the whole A:C range of the footer, so the line runs across the
            ' block where the closed page's content ends.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The footer row is stretched by all the space left, so the next row starts at the top
            ' of a fresh page. For example, LINH 15 with PAGEREST 12 gives a row 27 high.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            ' Pag is written before it is incremented, so the footer carries the number of the
            ' page being closed. With Pag 1 the text reads PAGE   1 followed by To be Continued,
            ' and the following page counts as 2.
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            ' SignHeight grows by one full page per break, and PAGEREST restarts at a full page
            ' before the continuation title goes out.
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            ' MTIT is set to "2" before every continuation title call in this method.
            MTIT = "2"
            ' By the time PicEngTitle runs, Pag, SignHeight and PAGEREST already describe the new
            ' page, so the title routine sees the fresh state rather than the page just closed.
            Call PicEngTitle()
            ' After the title, the row that did not fit is written again in full, so each item
            ' appears once, either before or after the break.
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            TTL1.Text = "ORDER AMOUNT :............... "
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            TTL2.Text = FLD9 + FLD10
            ' The row index is taken fresh after PicEngTitle returns, so the amount goes to the
            ' row after whatever RowTrn holds at that moment.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL2.Text
            ' Counting only the changes made in this method, PAGEREST leaves the break branch at
            ' PAGEHIGH minus one LINH, the same as a fresh page that has had one row written.
            PAGEREST = PAGEREST - LINH
        End If
        ' The discount is ZZD percent of TAMT, rounded to a whole unit. Math.Round sends an exact
        ' .5 to the even neighbour, so 2.5 gives 2 and 3.5 gives 4. Example: 10,000 at ZZD 5 gives
        ' 500. A result of zero or less skips the discount row, but OTAMT still feeds the tax base
        ' and the total below.
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        ' The test is on the rounded value, so a discount that rounds to zero prints nothing. For
        ' example, TAMT 8 at ZZD 5 gives 0.4, which rounds to 0, and the row is skipped. A
        ' negative ZZD gives a negative OTAMT, which is also skipped here but raises the total
        ' below.
        If OTAMT > 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                ' The discount label carries the text of Text70 after "Discount : ".
                TTL1.Text = Trim("Discount : " & Text70.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                ' The minus sign exists only in the display text. OTAMT is kept positive and
                ' subtracted when LastOdrAmt is built, and it also lowers the tax base before the
                ' tax is computed.
                FLD9 = "- " & ExpTableStru.MDLR
                ' OTAMT comes from Math.Round with zero decimals, so the figure always ends in
                ' .00. For example, 500 prints as 500.00.
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' The footer height is taken from PAGEREST before it is reset two lines further
                ' on. Doing the reset first would stretch the footer by a whole page instead of
                ' only the space that is left.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Discount : " & Text70.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        'Tax
        TaxAmt = Math.Round((TAMT - OTAMT) * (Text431.Text / 100) * CDbl(Text432.Text), 0)
        ' A tax of zero or less writes no row, yet TaxAmt still enters LastOdrAmt unchanged. A
        ' negative tax therefore lowers the total without showing on the sheet.
        If TaxAmt > 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                ' The tax label shows the text of Text831 and Text832. The figure in column C is
                ' TaxAmt.
                TTL1.Text = Trim("Tax: Amount- " & Text831.Text & " Rate:" & Text832.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                ' TaxAmt is rounded to whole units as well, so its figure also shows .00. For
                ' example, 475 prints as 475.00.
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ' Breaks before the order amount, discount, tax, charge rows, rule rows, total,
                ' each remark row and the picture call PicEngTitle. Only the advance-payment row,
                ' the mark header, the mark rows and the remark header break with NoPicChtTitle.
                Call PicEngTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Tax: Amount- " & Text831.Text & " Rate:" & Text832.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '保險費及附加費 Less: 2
        If (Not Trim(Text833.Text) = "") Or Not (Text834.Text = 0) Then
            ' This charge row needs more than LINH + 20 of room, for example more than 35 with
            ' LINH 15. The other item rows need more than 1.5 * LINH.
            If PAGEREST > LINH + 20 Then
                ' This row is reached only when Text833 has non-blank text or Text834 is non-zero.
                ' VB's Or evaluates both sides, so Text834 is compared with 0 even when a label is
                ' present. A label with amount 0 still prints a row showing the minus sign, MDLR
                ' and 0.00.
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                ' Trim runs on the joined label, so a blank Text833 yields Less: with no trailing
                ' space. Spaces at the end of the box text are removed too, but spaces at its
                ' start stay inside the label.
                TTL1.Text = Trim("Less: " & Text833.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                ' The guard above has already converted Text834, so this CDbl sees the same
                ' numeric text.
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                ' This row's test is LINH + 20, so its break can fire with more room left than for
                ' other rows, up to 35 with LINH 15. The footer below then stretches by that whole
                ' amount.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text833.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '保險費及附加費 Less: 3
        If Not Trim(Text835.Text) = "" Or Not Text836.Text = 0 Then
            ' A comparison binds before Not, and Not binds before Or. The unparenthesised guard
            ' above therefore reads (Not (Trim(Text835) = "")) Or (Not (Text836 = 0)), the same
            ' rule as the first Less row. The room test here goes back to 1.5 × LINH.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text835.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                ' Text836 is converted with CDbl each time it is formatted, and fractions keep two
                ' decimals. For example, 1234.5 shows as 1,234.50.
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text835.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '保險費及附加費 PLUS: 1
        If (Not Trim(Text837.Text) = "") Or (Not (Text838.Text = 0)) Then
            ' Plus rows add to the total, so FLD9 carries a plus sign. The figure is Text838
            ' formatted as entered, so a negative entry shows the plus sign, MDLR and then a minus
            ' figure.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text837.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text837.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '保險費及附加費 PLUS: 2
        If (Not Trim(Text839.Text) = "") Or (Not (Text840.Text = 0)) Then
            ' This row uses the same guard and layout as the first Plus row, with the label from
            ' Text839 and the amount from Text840. Both sides of its Or are evaluated as well.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text839.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text839.Text)
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        'Advance Payments
        If Not Text841.Text = 0 Then
            ' Only the amount is tested here, and there is no label box for this row. An advance
            ' payment therefore prints whenever Text841 is non-zero, negative values included.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Advance Payment :............... ")
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                ' The same Text841 value is subtracted in LastOdrAmt, so the printed advance and
                ' the total below are built from one number.
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                ' When the advance payment is pushed to a new page, the last charge row stays on
                ' the old page, and the advance opens the next page ahead of the rule and the
                ' total.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ' On a break in the advance-payment row, the continuation title comes from
                ' NoPicChtTitle.
                Call NoPicChtTitle()
                XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Advance Payment :............... ")
                XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL1.Text
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Cells.Value = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If

        '出貨憑單TOTAL AMOUNT
        If PAGEREST > LINH Then
            'OMK (22) 
            OMK = "================"
            ' A row of "=" signs in column C rules off the items above the total.
            RowTrn = RowTrn + 1
            ' The rule and the total need only more than one LINH, not 1.5 × LINH. With LINH 15
            ' and PAGEREST 20, the rule is written here even though an item row would have broken.
            ' Only column C is filled, so the rule sits under the amounts and A and B stay empty.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = OMK
            PAGEREST = PAGEREST - LINH
        Else
            ' A break here leaves the last money row on the old page and puts the rule first under
            ' the new title.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            Call PicEngTitle()
            OMK = "================"
            RowTrn = RowTrn + 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = OMK
            PAGEREST = PAGEREST - LINH
        End If

        ' The closing figure is TAMT - OTAMT + TaxAmt - Text434 - Text436 + Text438 + Text440 -
        ' Text841. For example, 10,000 - 500 + 475 - 100 - 0 + 50 + 0 - 1,000 = 8,925. Each CDbl
        ' throws InvalidCastException when its box is blank or not numeric, so every one of these
        ' boxes must hold a number, zero included.
        LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)
        ' LastOdrAmt is computed before either branch, so the written total is the same figure on
        ' both paths. It includes the discount, tax and advance values even when their rows were
        ' skipped.
        If PAGEREST > LINH Then
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            TTL1.Text = "Total Amount"
            ' The total's amount cell reads " :..............." followed by MDLR and the formatted
            ' LastOdrAmt, all in column C.
            TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL2.Text
            PAGEREST = PAGEREST - LINH
        Else
            ' Breaking here leaves the = rule on the old page and puts the total under the new
            ' title, so the two end up on different pages.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
            XFont = New Drawing.Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            Call PicEngTitle()
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            XFont = New Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            TTL1.Text = "Total Amount"
            TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL1.Text
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = TTL2.Text
            PAGEREST = PAGEREST - LINH
        End If
        ' The V row uses the same one-LINH test, so a page break can also fall between the total
        ' and this closing row.
        If PAGEREST > LINH Then
            'OMK (23) 
            OMK = "VVVVVVVVVVVVVVVV"
            ' A row of "V" signs in column C closes the total.
            RowTrn = RowTrn + 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = OMK
            PAGEREST = PAGEREST - LINH
        Else
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            SignHeight = SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            Call PicEngTitle()
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Cells.Value = OMK
            PAGEREST = PAGEREST - LINH
        End If
        ' One row and one line height are skipped before the marks, which leaves a blank spacer
        ' row.
        RowTrn = RowTrn + 1
        ' The spacer is charged without any room test, so PAGEREST can reach zero or go negative
        ' here. The next test then fails, and the footer height LINH + PAGEREST shrinks: with LINH
        ' 15 and PAGEREST -5, the footer row is 10 high.
        PAGEREST = PAGEREST - LINH
        ' For dr from 2 to 11, Text82 to Text811 are shipping marks (column B, bold) and Text812
        ' to Text821 are side marks (column C). & binds more loosely than +, so "Text8" & dr + 10
        ' is "Text812" when dr is 2.
        For dr As Integer = 2 To 11
            ' A box still holding its placeholder "Text8" is emptied, so it is neither printed nor
            ' counted as content.
            If Trim(Me.Controls("Text8" & dr).Text) = "Text8" Then
                ' The cleared text is written back into the form's box, so the placeholder stays
                ' gone after this run. Only the shipping-mark box gets this check, and the paired
                ' side-mark box is printed as it stands.
                Me.Controls("Text8" & dr).Text = ""
            End If
            ' A pair prints when either side has text, and an empty side leaves its cell blank.
            If Not Trim(Me.Controls("Text8" & dr).Text) = "" Or Not Trim(Me.Controls("Text8" & dr + 10).Text) = "" Then
                ' The header row goes out only with the first pair. When Text82 and Text812 are
                ' both empty, no header is printed even if later pairs have text.
                If dr = 2 Then
                    ' The header has the same one-LINH test as each mark row, so the header and
                    ' the first pair can end up on different pages.
                    If PAGEREST > LINH Then
                        Me.Font = New Drawing.Font("TIMES NEW ROMAN", 11)
                        Xsz = g.MeasureString("Shipping Mark:", XFont)
                        RowTrn = RowTrn + 1
                        ' Merging B with itself leaves a single cell. The bold Shipping Mark:
                        ' header sits in B and Side Mark: sits in C on the same row, above the
                        ' columns the marks use.
                        Range1 = "B" & RowTrn : Range2 = "B" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = "Shipping Mark:"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = " Side Mark:"
                        PAGEREST = PAGEREST - LINH
                    Else
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                        Pag = Pag + 1
                        SignHeight = SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        ' On a break inside the marks, the continuation title comes from
                        ' NoPicChtTitle, and the header is written again on the new page.
                        Call NoPicChtTitle()
                        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                        Xsz = g.MeasureString("Shipping Mark:", XFont)
                        RowTrn = RowTrn + 1
                        Range1 = "B" & RowTrn : Range2 = "B" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN "
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = "Shipping Mark:"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = " Side Mark:"
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
                ' Each mark row needs only more than one LINH of room.
                If PAGEREST > LINH Then
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text8" & dr).Text, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn : Range2 = "B" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' The mark is written untrimmed, so leading and trailing spaces that the
                    ' emptiness test ignored still reach the cell.
                    oXL.Range(Range1).Value = Me.Controls("Text8" & dr).Text
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    ' Column C takes the side mark from box number dr + 10 of the same pair. For
                    ' example, Text815 goes beside Text85.
                    oXL.Range(Range1).Value = Me.Controls("Text8" & dr + 10).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' When a mark row breaks, the pair is written straight under the new title.
                    ' The header is not repeated, because that branch runs only when dr is 2.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call NoPicChtTitle()
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text8" & dr).Text, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "B" & RowTrn : Range2 = "B" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & dr).Text
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & dr + 10).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next
        '打出備註條據

        For dx As Integer = 2 To 30
            ' A remark box still holding its placeholder "Text7" is emptied before it is tested.
            If Trim(Me.Controls("Text7" & dx + 1).Text) = "Text7" Then
                ' dx runs from 2 to 30, and the box name is Text7 & (dx + 1), so Text73 is read
                ' first and Text731 last, 29 boxes in order. This loop never prints Text72, and
                ' Text71 serves only as the gate in the test below. A cleared placeholder is
                ' written back to the control, just as with the mark boxes.
                Me.Controls("Text7" & dx + 1).Text = ""
            End If
            ' The "Remark Terms :" header prints on the first pass whether or not any remark has
            ' text.
            If dx = 2 Then
                ' The header needs more than two lines of room: one for the spacer row and one for
                ' the header itself.
                If PAGEREST > LINH * 2 Then
                    ' The blank spacer separates the header from the rows above. Its height is set
                    ' to LINH, matching the LINH charged right after it.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = ""
                    PAGEREST = PAGEREST - LINH
                    Me.Font = New Drawing.Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString("Remark Terms :", XFont)
                    RowTrn = RowTrn + 1
                    ' The header spans merged A:C, the same width the remarks use below. The mark
                    ' header, by contrast, places its two labels in B and C.
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "Remark Terms :"
                    PAGEREST = PAGEREST - LINH
                Else
                    ' The spacer row is not written on this path. The footer takes its row, and
                    ' only the header is charged against the new page.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ' If the header does not fit, the page is closed and the header is the first
                    ' row after the new title.
                    Call NoPicChtTitle()
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString("Remark Terms :", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN "
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = "Remark Terms :"
                    PAGEREST = PAGEREST - LINH
                End If
            End If
            ' A remark prints only when it has text and Text71 does not hold the placeholder
            ' "Text7". And evaluates both sides.
            If (Not Trim(Me.Controls("Text7" & dx + 1).Text) = "") And (Not Trim(Text71.Text) = "Text7") Then
                ' Each remark needs only more than one LINH. It is written bold across merged A:C
                ' on a single row of height LINH, and no wrap setting is made here.
                If PAGEREST > LINH Then
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text7" & dx + 1).Text, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text7" & dx + 1).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                    Pag = Pag + 1
                    SignHeight = SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ' After a break inside the remarks, the remark that did not fit, not the
                    ' header, is the first row under the new title.
                    Call PicEngTitle()
                    XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString("Remark Terms :", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text7" & dx + 1).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next
        '貼公司英文大小章
        '所有 Remark Terms 清單均貨打出後
        If HavePic = "Y" Then
            Dim aImage As System.Drawing.Bitmap
            ' The bitmap is loaded from the file found above to read its pixel height and
            ' width for sizing.
            aImage = New System.Drawing.Bitmap(PicFileName)
            PicHeight = aImage.Height
            PicWidth = aImage.Width
            ' The Bitmap is disposed straight after its size is read. A Bitmap built from a path
            ' keeps that file open until it is disposed, and AddPicture opens the same file next.
            aImage.Dispose()
            ' The room check scales PicHeight by 15 / 15.2851, by PicrateH and by a 2% margin. For
            ' example, a height of 100 at rate 0.5 needs more than about 50.05 of PAGEREST.
            If PAGEREST > ((((PicHeight * 15) / 15.2851) * PicrateH) * 1.02) Then
                ' The picture's top edge is taken from the cell two rows below the last written
                ' row, which leaves one empty row under the remark terms. PicLeft from the record
                ' is used as the left edge unchanged.
                R = oSheet.Cells(RowTrn + 2, 1)
                ' The drawn size is the bitmap's pixel width and height times PicRateW and
                ' PicrateH. For example, 400 × 200 at 0.5 and 0.5 gives 200 × 100.
                oSheet.Shapes.AddPicture(PicFileName, 1, 1, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
            Else
                ' When the picture does not fit, the page is closed in the usual way, and the
                ' picture goes on the next page below a blank row.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                ' This footer text has three spaces before To be Continued and one after it,
                ' unlike the five-space form used by every other break in this method.
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                Pag = Pag + 1
                SignHeight = SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString("附註條款:", XFont)
                ' On this path a blank bold row opens the new page before the picture.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn : Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = ""
                ' Three quarters of PicHeight is charged against the new page. For example, a
                ' 200-pixel image takes 150.
                PAGEREST = PAGEREST - ((PicHeight * 3) / 4)
                ' The picture is placed two rows below the blank row, with the same size and left
                ' edge as on the fitting path. RowTrn is not advanced past the picture.
                R = oSheet.Cells(RowTrn + 2, 1)
                oSheet.Shapes.AddPicture(PicFileName, 1, 1, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
            End If
        End If

    End Sub

End Class
