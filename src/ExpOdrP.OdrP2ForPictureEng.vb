' Writes the closing rows of an order sheet onto an Excel worksheet through oXL and oSheet, one
' worksheet row at a time. Amounts come from form state (TAMT, ZZD, MDLR) and from the Text43x,
' Text83x and Text84x text boxes. Signature settings come from Rs29, which is requeried, read and
' then closed. Layout state is shared with the title routines it calls: RowTrn is the last sheet
' row used, PAGEREST is the height left on the current page, Pag is the page number and
' ProSinMdl01.SignHeight is the running page offset. Rs29, oXL, oSheet and g must already be set
' up, and RowTrn, PAGEREST, LINH and PAGEHIGH must already hold the caller's layout before the
' method runs.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the closing block of the order sheet in a fixed order: order amount, discount, tax,
    ''' two "Less" lines, two "Plus" lines, advance payment, a rule, the total, then shipping and
    ''' side marks, remark terms and, when a signature file was found, the signature picture. Every
    ''' row follows one pattern. If PAGEREST is too small, a "To be Continued" row fills the rest of
    ''' the page, Pag and SignHeight advance, PAGEREST is reset to PAGEHIGH, a title routine is
    ''' called, and the row is then written on the new page. RowTrn always holds the last row
    ''' written and is advanced before each write.
    ''' </summary>
    Public Sub OdrP2ForPictureEng()
        ' Each call makes two new TextBox objects that serve only as string holders: TTL1 for a
        ' row's label and TTL2 for its amount. They are not added to the form's Controls here, so
        ' nothing on screen changes.
        TTL1 = New TextBox
        TTL2 = New TextBox

        ' Both are cleared first, and each row below overwrites them before its cells are written.
        TTL1.Text = ""
        TTL2.Text = ""
        ' HavePic is reset so a picture found on an earlier call is not reused. It stays "" when
        ' no record or no file matches, and the picture block at the end is then skipped.
        HavePic = ""
        ' CallSignFile runs before Rs29 is touched. Index must be set to "PICNAME" before Seek,
        ' which searches that index. The 1 is adSeekFirstEQ, the first record whose key equals
        ' "ODRENSIGN". When none matches, EOF is True and no signature is used.
        Call CallSignFile()
        ' Requery refreshes Rs29 from its source so the Seek below sees the current picture
        ' settings. ADO's Requery fails on a closed recordset, so Rs29 must be open when this
        ' method starts. It is closed again a few lines down whether or not a record is found.
        Rs29.Requery()
        Rs29.Index = "PICNAME"
        Rs29.Seek("ODRENSIGN", 1)
        If Rs29.EOF = False Then
            ' The signature record supplies the placement used at the end: PicLeft becomes the
            ' left offset, and PicRateW and PicrateH become the width and height scales passed to
            ' AddPicture. When no ODRENSIGN record is found these variables are not assigned here.
            LogoName = Trim(Rs29!PICNAME)
            PicRateW = Rs29!PICERATEWIDTH
            PicrateH = Rs29!PICERATEHEIGHT
            PicLeft = Rs29!PICELEFT
            PicTop = Rs29!PICETOP
            ' Files are tried as BMP, then PNG, then JPG, and the first one present wins. Dir
            ' returns "" when no file matches, which leaves HavePic empty.
            If Trim(Dir("C:\JALMETRO\ODRENSIGN.BMP")) <> "" Then
                ' PicFileName keeps the full path of the chosen file. The Bitmap that measures the
                ' image and both AddPicture calls read this same path.
                PicFileName = "C:\JALMETRO\ODRENSIGN.BMP"
                HavePic = "Y"
            ElseIf Trim(Dir("C:\JALMETRO\ODRENSIGN.PNG")) <> "" Then
                PicFileName = "C:\JALMETRO\ODRENSIGN.PNG"
                HavePic = "Y"
            ElseIf Trim(Dir("C:\JALMETRO\ODRENSIGN.JPG")) <> "" Then
                PicFileName = "C:\JALMETRO\ODRENSIGN.JPG"
                HavePic = "Y"
            End If
        End If
        ' Rs29 and Conn29 are closed right after the lookup and RsOp29 is set to "N", the same
        ' open-flag pattern OdrAllOLD follows with RsOp6 and RsOp1. The settings have already been
        ' copied into the Pic variables, so nothing later in this method reads Rs29.
        Rs29.Close()
        Conn29.Close()
        RsOp29 = "N"
        ' Needs more than 1.5 line heights left (over 22.5 with LINH 15), not just one, before
        ' writing here. The rule, total and mark rows below use the looser "more than LINH" test.
        If PAGEREST > LINH * 1.5 Then
            ' The cell fonts below are set directly through oXL, so the XFont objects built in
            ' this method do not change how the rows look. XFont is assigned twice in a row, and
            ' the FONTSZ font is the one it keeps.
            XFont = New Font("TIMES NEW ROMAN", 11)
            TTL1.Text = "ORDER AMOUNT :............... "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' FLD9 is the sign prefix placed before MDLR: two spaces on the order amount, "- " on
            ' deductions and "+ " on additions.
            FLD9 = "  " & MDLR
            ' For example, TAMT 1234567.5 gives "1,234,567.50" and TAMT 0 gives "0.00". The two
            ' decimals are always shown, even on whole-unit amounts such as OTAMT and TaxAmt.
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            ' The + operator on two strings concatenates like &. With TAMT 1234567.5, TTL2 becomes
            ' two spaces, then MDLR, then "1,234,567.50". Several rows below use & for the same
            ' join with the same result.
            TTL2.Text = FLD9 + FLD10
            ' RowTrn is advanced before the cell addresses are built, so each row lands directly
            ' under the last row written.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            ' The label goes into A merged with B, written through the top-left cell A. The amount
            ' goes alone into column C. Setting RowHeight through a single cell sets it for the
            ' whole row.
            oXL.Range(Range1, Range2).Merge()
            ' Horizontal alignment 4 is right-aligned. The continuation note uses 3 (centred) and
            ' the marks and remarks use 2 (left).
            oXL.Range(Range1).HorizontalAlignment = 4
            ' Font name, size, bold, vertical alignment and row height are set for every row. Each
            ' row's look therefore does not depend on formatting already present on the sheet.
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text

            ' Column C is formatted on its own, unmerged, and holds the sign prefix and figure
            ' right-aligned, so the amounts on successive rows end at the same right edge.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH

            oXL.Range(Range1).Text = TTL2.Text
            ' Each normal row costs one LINH, and the next row's test looks at what is left. With
            ' LINH 15 and PAGEREST 40, this row leaves 25, which still passes the 22.5 test for
            ' the discount row. That row leaves 10, and the row after it breaks the page.
            PAGEREST = PAGEREST - LINH
        Else
            ' PAGEREST can already be below zero, because some rows subtract LINH without a check.
            ' A negative value would make the continuation row shorter than LINH and throw off
            ' every later page.
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            ' The break branch takes one worksheet row for the continuation note and another for
            ' the row written after the title, so RowTrn goes up twice here, plus whatever the
            ' title call adds.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            ' Borders(8) is the top edge of the merged A:C row, so the line is drawn above the
            ' continuation note.
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            ' The continuation row absorbs what is left of the page. With LINH 15 and PAGEREST 10
            ' it is 25 points high. The next row then starts a fresh page, which is why PAGEREST
            ' can be reset to the full PAGEHIGH just below.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            ' Pag is incremented only after the note is written, so the note names the page being
            ' closed. Format(Pag, "####") adds no padding, so page 3 prints as "3".
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            ' SignHeight grows by one PAGEHIGH at each page break, keeping it in step with Pag.
            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH

            ' Resetting to the full PAGEHIGH treats the new page as empty. The repeated ORDER
            ' AMOUNT row below then takes its LINH from this fresh figure.
            PAGEREST = PAGEHIGH
            ' MTIT is set before every title call. Keep that order when moving these lines.
            MTIT = "2"
            ' PicEngTitle runs between the continuation row and the repeated ORDER AMOUNT row.
            ' RowTrn is advanced again from whatever value it holds when the title call returns.
            Call PicEngTitle()

            ' This block repeats the normal-path ORDER AMOUNT row word for word. A change to its
            ' label, number format or cell styling has to be made in both branches, and the same
            ' holds for every branch pair below.
            XFont = New Font("TIMES NEW ROMAN", 11)
            TTL1.Text = "ORDER AMOUNT :............... "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            FLD9 = "  " & MDLR
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            TTL2.Text = FLD9 + FLD10
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            PAGEREST = PAGEREST - LINH

        End If

        '===========================================================
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        ' OTAMT is TAMT times ZZD percent, rounded with Math.Round's default banker's rounding.
        ' For example, TAMT 12,345.60 and ZZD 5 give 617.28, which prints as 617.00. An exact half
        ' such as 12.5 goes to 12. A zero or negative OTAMT prints no row but still enters
        ' LastOdrAmt.
        If OTAMT > 0 Then
            ' OTAMT is the form-level Object field that OdrAllOLD also fills from DSCNTAMT. The
            ' assignment above replaces that value with the amount computed from TAMT and ZZD, and
            ' both this row and LastOdrAmt use the computed figure.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                ' Text70 holds the six-character discount text that OdrAllOLD builds, for example
                ' " 12.5%". Trim works on the joined string, so the label becomes "Discount :
                ' 12.5%" with the inner pad kept. When Text70 is six blanks, the label is just
                ' "Discount :".
                TTL1.Text = Trim("Discount : " & Text70.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                ' No Trim is applied here, unlike the ORDER AMOUNT row. This pattern adds no
                ' leading spaces anyway, so OTAMT 617 still gives "617.00".
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH

                oXL.Range(Range1).Text = TTL2.Text
                ' A discount row, whether written here or after a break, lowers PAGEREST by LINH.
                ' When OTAMT is 0 or less, no row is written and PAGEREST is unchanged.
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Discount : " & Text70.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "- " & MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH

            End If
        End If
        '===============================================================
        TaxAmt = Math.Round(((TAMT - OTAMT) * (CDbl(Text431.Text) / 100)) * CDbl(Text432.Text), 0)
        ' TaxAmt is taken on the amount after discount and rounded to whole units. For example,
        ' TAMT 10,000, OTAMT 500, Text431 5 and Text432 1 give 9,500 × 0.05 × 1 = 475. CDbl throws
        ' when Text431 or Text432 is empty or not numeric, so both must hold numbers before this
        ' method runs. As with the discount, a zero or negative TaxAmt prints no row.
        If TaxAmt > 0 Then
            ' The tax row uses the same 1.5 × LINH test as the discount. Because TaxAmt is rounded
            ' to whole units, a raw tax of 0.5 or less rounds to 0 and no tax row is written.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                ' The label text comes from Text831 and Text832, while TaxAmt above is computed
                ' from Text431 and Text432.
                TTL1.Text = Trim("Tax: Amount- " & Text831.Text & " Rate:" & Text832.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' The "+ " prefix marks tax as an addition, matching the sign TaxAmt carries in
                ' LastOdrAmt.
                FLD9 = "+ " & MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH

                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Tax: Amount- " & Text831.Text & " Rate:" & Text832.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)

                FLD9 = "+ " & MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '=========================================================== 10
        If Trim(Text833.Text) <> "" Or CDbl(Text834.Text) <> 0 Then
            ' VB's Or does not short-circuit, so CDbl(Text834.Text) runs even when Text833 holds a
            ' label. An empty or non-numeric Text834 therefore throws. The row prints when either
            ' the label or a non-zero amount is present. This row needs more than LINH + 20 left
            ' (35 with LINH 15), unlike the 1.5 × LINH test used by its neighbours.
            If PAGEREST > LINH + 20 Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text833.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                ' The figure shown comes from Text834, while LastOdrAmt subtracts Text434, so the
                ' printed line and the total each follow their own field. A negative entry such as
                ' -100 prints as "- " & MDLR & "-100.00".
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                ' This row is tested against LINH + 20 but takes only one LINH from PAGEREST, the
                ' same as its neighbours.
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text833.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '===========================================================11
        If Trim(Text835.Text) <> "" Or CDbl(Text836.Text) <> 0 Then
            ' This row uses the same rule as the first "Less" line: both fields are evaluated and
            ' the row shows when either is filled. The "Plus" rows below follow it too.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text835.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                ' The amount shown comes from Text836, and the matching term in LastOdrAmt is
                ' Text436. As in the other charge rows, MDLR follows the sign prefix directly with
                ' no space.
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH

                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Less: " & Text835.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '=====================================================12
        If Trim(Text837.Text) <> "" Or CDbl(Text838.Text) <> 0 Then
            ' Each "Plus" row puts "+ " before MDLR and its figure. In LastOdrAmt, the terms in
            ' these rows' places, Text438 and Text440, are added.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text837.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & MDLR
                ' For example, Text838 "50" shows as "+ " & MDLR & "50.00". An empty Text838 makes
                ' the CDbl in the If above throw before this line is reached.
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH

                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text837.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '=============================================================13
        If Trim(Text839.Text) <> "" Or CDbl(Text840.Text) <> 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text839.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & MDLR
                ' Text840 is shown here, and LastOdrAmt adds Text440 in this row's place.
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH

                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Plus: " & Text839.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '============================================================= 14
        If CDbl(Text841.Text) <> 0 Then
            ' The advance row appears only for a non-zero amount. The same Text841 value is
            ' subtracted in LastOdrAmt.
            If PAGEREST > LINH * 1.5 Then
                ' The advance label is fixed text, and Trim drops only its trailing space. The
                ' dots therefore end the right-aligned label at the right edge of the merged A:B
                ' cell.
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Advance Payment :............... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                ' Unlike the charge rows, the advance amount shown here and the one subtracted in
                ' LastOdrAmt are the same field, Text841. A change to that field moves both the
                ' printed line and the total.
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH

                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                Pag = Pag + 1
                ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                ' This break calls NoPicChtTitle, as do the breaks for the mark rows and for the
                ' Remark Terms heading. Every other page break in this method calls PicEngTitle.
                Call NoPicChtTitle()
                XFont = New Font("TIMES NEW ROMAN", 11)
                TTL1.Text = Trim("Advance Payment :............... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10

                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL1.Text

                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 11
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = TTL2.Text
                PAGEREST = PAGEREST - LINH
            End If
        End If
        '=========================================================== 15
        If PAGEREST > LINH Then
            ' The rule row occupies column C only and is written after all the charge rows, so it
            ' sits directly above the total.
            OMK = "================"
            ' OMK is the form-level Object field that OdrAllOLD uses for RMK field names. Here it
            ' only carries the rule text for column C, so any earlier content is overwritten.
            RowTrn = RowTrn + 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            ' The rule row takes a full LINH from PAGEREST, although it holds only a short string
            ' of equals signs.
            PAGEREST = PAGEREST - LINH
        Else
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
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
            oXL.Range(Range1).Text = OMK
            PAGEREST = PAGEREST - LINH

        End If
        ' LastOdrAmt = TAMT − OTAMT + TaxAmt − Text434 − Text436 + Text438 + Text440 − Text841.
        ' For example, 10,000 − 500 + 475 − 100 − 0 + 50 + 0 − 1,000 = 8,925. The total is
        ' computed from these values, not from the rows printed above. A zero or negative discount
        ' or tax that printed no row still counts here. All five text fields must hold numbers, or
        ' CDbl throws InvalidCastException.
        LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)
        ' The total needs only more than LINH left. With LINH 15, a PAGEREST of 16 still takes the
        ' row and leaves 1, which sends the "VVVV" row below to a new page.
        If PAGEREST > LINH Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            TTL1.Text = "Total Amount"
            ' Unlike the rows above, the total's dots, MDLR and figure all go into column C, and
            ' column A carries only the words "Total Amount".
            TTL2.Text = " :............... " & MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            PAGEREST = PAGEREST - LINH
        Else
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            Call PicEngTitle()
            XFont = New Font("TIMES NEW ROMAN", 11)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            TTL1.Text = "Total Amount"
            TTL2.Text = " :............... " & MDLR & Format(LastOdrAmt, "##,###,##0.00")

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH


            oXL.Range(Range1).Text = TTL2.Text
            PAGEREST = PAGEREST - LINH

        End If
        ' The "VVVVVVVVVVVVVVVV" row closes the totals block in column C under the total. It uses
        ' the same more-than-LINH test and the same break pattern as the rule row.
        If PAGEREST > LINH Then
            OMK = "VVVVVVVVVVVVVVVV"
            RowTrn = RowTrn + 1
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = OMK
            PAGEREST = PAGEREST - LINH
        Else
            If PAGEREST < 0 Then
                PAGEREST = 0
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
            Pag = Pag + 1
            ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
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
            oXL.Range(Range1).Text = OMK
            PAGEREST = PAGEREST - LINH

        End If
        ' This blank spacer row is taken without a page check, so PAGEREST may go negative here.
        ' The clamps to zero in the page breaks below absorb that.
        RowTrn = RowTrn + 1
        PAGEREST = PAGEREST - LINH

        ' I2 is the loop counter for both the marks loop and the remarks loop, and it also builds
        ' the control names looked up through Controls.
        Dim I2 As Integer
        '<<<<<<<<<<<side order mark >>>>>>>>>>>>>>>
        '=== Shipping Mark==============
        For I2 = 2 To 11
            ' A left-column field whose text is exactly "Text8" is treated as empty and blanked.
            ' The right-column field gets no such check.
            If Trim(Controls("Text8" & I2).Text) = "Text8" Then
                Controls("Text8" & I2).Text = ""
            End If
            ' "Text8" & I2 + 10 reads as "Text8" & (I2 + 10) because + binds tighter than &. So I2
            ' = 2 pairs Text82 with Text812, and I2 = 11 pairs Text811 with Text821. The pair
            ' prints when either side is non-blank, and a blank left side gives an empty bold
            ' cell.
            If Trim(Controls("Text8" & I2).Text) <> "" Or Trim(Controls("Text8" & I2 + 10).Text) <> "" Then
                ' The heading row is tied to the first pair only. When Text82 and Text812 are both
                ' empty, later marks print without the "Shipping Mark:" / " Side Mark:" heading.
                If I2 = 2 Then
                    ' The heading and the first mark row are checked separately. With LINH 15 and
                    ' PAGEREST 20, the heading fits and leaves 5, so the first mark starts the
                    ' next page, away from its heading.
                    If PAGEREST > LINH Then
                        XFont = New Font("TIMES NEW ROMAN", 11)
                        Xsz = g.MeasureString("Shipping Mark:", XFont)
                        RowTrn = RowTrn + 1

                        ' Range1 and Range2 name the same cell, so the merge covers only column B.
                        ' Column A stays empty on every mark row, with the shipping mark in B and
                        ' the side mark in C.
                        Range1 = "B" & RowTrn
                        Range2 = "B" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "Shipping Mark:"

                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        ' Column C receives " Side Mark:" through Value, not bold, and the leading
                        ' space stays in the cell.
                        oXL.Range(Range1).Value = " Side Mark:"

                        ' The heading row costs one LINH, on top of the LINH that each mark pair
                        ' below takes.
                        PAGEREST = PAGEREST - LINH
                    Else
                        If PAGEREST < 0 Then
                            PAGEREST = 0
                        End If
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                        Pag = Pag + 1
                        ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        Call NoPicChtTitle()
                        XFont = New Font("TIMES NEW ROMAN", 11)
                        Xsz = g.MeasureString("Shipping Mark:", XFont)
                        RowTrn = RowTrn + 1

                        Range1 = "B" & RowTrn
                        Range2 = "B" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN "
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "Shipping Mark:"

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
                ' Each mark row needs more than LINH left. When it breaks, only this pair is
                ' written on the new page, and the heading is not repeated.
                If PAGEREST > LINH Then
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Controls("Text8" & I2).Text, XFont)
                    RowTrn = RowTrn + 1

                    Range1 = "B" & RowTrn
                    Range2 = "B" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' The left mark is written bold, matching the "Shipping Mark:" heading above
                    ' it. The right mark stays regular, like " Side Mark:".
                    oXL.Range(Range1).Text = Controls("Text8" & I2).Text

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH

                    oXL.Range(Range1).Value = Controls("Text8" & I2 + 10).Text

                    PAGEREST = PAGEREST - LINH
                Else
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call NoPicChtTitle()
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Controls("Text8" & I2).Text, XFont)
                    RowTrn = RowTrn + 1

                    Range1 = "B" & RowTrn
                    Range2 = "B" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Controls("Text8" & I2).Text

                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH

                    oXL.Range(Range1).Value = Controls("Text8" & I2 + 10).Text

                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next

        '================================= Remark Term=================
        For I2 = 2 To 30
            ' The same clearing rule applies here: a field holding exactly "Text7" counts as
            ' empty.
            If Trim(Controls("Text7" & I2 + 1).Text) = "Text7" Then
                ' The fields read are Text73 to Text731, built as "Text7" & (I2 + 1) for I2 from 2
                ' to 30. OdrAllOLD loads Text73 onward from RMK01 onward, one field per remark.
                Controls("Text7" & I2 + 1).Text = ""
            End If
            ' The "Remark Terms :" heading is written on the first pass whether or not any remark
            ' follows it.
            If I2 = 2 Then
                ' The heading step writes two rows, a blank spacer and "Remark Terms :", so it
                ' asks for more than 2 × LINH, which is 30 with LINH 15. The break branch writes
                ' only the heading on the new page, without the spacer.
                If PAGEREST > LINH * 2 Then
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    ' The spacer is merged across A:C and takes LINH from PAGEREST like any other
                    ' row.
                    PAGEREST = PAGEREST - LINH

                    oXL.Range(Range1).Text = ""

                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString("Remark Terms :", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' With the spacer and the heading written, PAGEREST is 2 × LINH lower than
                    ' before this step.
                    oXL.Range(Range1).Text = "Remark Terms :"
                    PAGEREST = PAGEREST - LINH
                Else
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    Call NoPicChtTitle()
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString("Remark Terms :", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN "
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "Remark Terms :"
                    PAGEREST = PAGEREST - LINH
                End If
            End If
            ' A remark prints only when its own field is non-blank and Text71's text is not the
            ' literal "Text7".
            If Trim(Controls("Text7" & I2 + 1).Text) <> "" And Trim(Text71.Text) <> "Text7" Then
                ' Each remark is a bold, left-aligned row merged across A:C, so its text spans all
                ' three columns rather than one.
                If PAGEREST > LINH Then
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Controls("Text7" & I2 + 1).Text, XFont)
                    RowTrn = RowTrn + 1

                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Controls("Text7" & I2 + 1).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    If PAGEREST < 0 Then
                        PAGEREST = 0
                    End If
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     To be Continued"
                    Pag = Pag + 1
                    ProSinMdl01.SignHeight = ProSinMdl01.SignHeight + PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    ' When a remark forces a new page, PicEngTitle runs and only the remark is
                    ' written after it. The "Remark Terms :" heading is not repeated.
                    Call PicEngTitle()
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString("Remark Terms :", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Controls("Text7" & I2 + 1).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next


        '========================== Show Pic=======================
        If HavePic = "Y" Then
            ' The Bitmap is opened only to read the pixel size and is disposed at End Using. That
            ' releases the file before AddPicture opens the same path.
            Using image1 As New Bitmap(PicFileName)
                PicHeight = image1.Height
                PicWidth = image1.Width
            End Using
            ' The fit test scales the pixel height. For example, PicHeight 200 and PicrateH 0.5
            ' give 200 × 15 / 15.2851 × 0.5 × 1.02, about 100.1, so PAGEREST must exceed that for
            ' the picture to go on the current page.
            If PAGEREST > PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then

                ' PicHeight and PicWidth are the bitmap's pixel sizes. Multiplied by PicrateH and
                ' PicRateW they give the shape's height and width in points. For example, a 200 ×
                ' 80 image with both rates at 0.5 becomes 100 × 40.
                ' The picture's top edge is the top of column A two rows below RowTrn, leaving one
                ' empty row under the last line written. PicLeft is passed as the left offset in
                ' points. Neither RowTrn nor PAGEREST is advanced for the picture on this path.
                R = oSheet.Cells(RowTrn + 2, 1)
                ' The AddPicture arguments are: file, link to file = true, save with document =
                ' true, then left, top, width, height.
                oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
            Else
                If PAGEREST < 0 Then
                    PAGEREST = 0
                End If
                ' When the picture does not fit, a continuation row fills the current page, and
                ' the picture is placed after the title on the next one.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn

                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "   To be Continued "
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                Call PicEngTitle()
                ' The row built here is merged across A:C and written empty, so it sits between
                ' the title and the picture, which goes two rows below it.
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
                oXL.Range(Range1).Text = ""
                ' On the new page, PAGEREST is reduced by three quarters of PicHeight, so a
                ' 120-pixel-high image takes 90 off.
                PAGEREST = PAGEREST - PicHeight * 3 / 4
                ' As on the other path, the picture's top is the top of column A two rows below
                ' RowTrn, and RowTrn itself is not advanced past the picture.
                R = oSheet.Cells(RowTrn + 2, 1)
                oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
            End If
        End If

    End Sub

End Class
