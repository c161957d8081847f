' Writes the tail of an order sheet into an open Excel sheet row by row, and finds the sample or
' signature picture that is placed at the very end. A picture record is looked up in Rs29 by name,
' and a matching .BMP, .PNG or .JPG file under C:\JALMETRO is chosen; the result stays in HavePic,
' PicFileName and the picture sizing fields until the last block uses them. Every row works on
' shared state: RowTrn is the last sheet row written, PAGEREST is the height left on the page, and
' Pag, SignHeight and MTIT change only when a page breaks. Amounts come from TAMT, ZZD and the
' form's text boxes, so those boxes must hold numbers before the call.
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpOdrP
    ''' <summary>
    ''' Writes the closing block of the order sheet. It writes the order total, then the optional
    ''' discount, tax, two deductions, two surcharges and prepayment, then rule lines and the grand
    ''' total, then shipping marks, terms and the image. Each row checks PAGEREST first. If the row
    ''' does not fit, a "PAGE n 接 下 頁" footer fills the rest of the page, PicChtTitle is called, and
    ''' the same row is written at the top of the new page. RowTrn is advanced before each write.
    ''' </summary>
    Public Sub OdrP2ForPictureCht()
        ' Fresh TextBox objects used only to hold label and amount strings; they are never added
        ' to the form.
        TTL1 = New TextBox
        TTL2 = New TextBox
        ' TTL1 and TTL2 only carry strings from the build step of a row to its write step; every
        ' row overwrites both before writing.
        TTL1.Text = ""
        TTL2.Text = ""
        '0215
        HavePic = ""
        ' Status "Y" or "X" prints the ORDERSAMPLE image; any other status, including blank,
        ' prints ORDERSIGN.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            LogoName = "ORDERSAMPLE" '國外
            ' The path is kept without an extension; the extensions are tried below.
            PicName2 = "C:\JALMETRO\" & LogoName
        Else
            ' Both branches build the path from the same folder, so LogoName alone decides which
            ' picture file is searched for.
            LogoName = "ORDERSIGN" '國外
            PicName2 = "C:\JALMETRO\" & LogoName
        End If
        '新增...Start
        CallSignFile()

        ' Requery refreshes Rs29 before the index seek. Index and Seek work only when the
        ' recordset was opened table-direct on a provider that supports indexes; otherwise ADO
        ' raises an error here.
        Rs29.Requery()
        ' PICNAME must name an index on the table behind Rs29, and the seek key is LogoName as
        ' chosen above.
        Rs29.Index = "PICNAME"
        ' adSeekFirstEQ puts the cursor on the first record whose key equals LogoName; with no
        ' such record the cursor ends at EOF, which is what the test below reads.
        Rs29.Seek(LogoName, SeekEnum.adSeekFirstEQ)
        ' When no record matches, HavePic stays "", the picture fields keep their earlier values,
        ' and Rs29 and Conn29 stay open.
        If Rs29.EOF = False Then
            ' LogoName takes the stored, trimmed name. PicName2 was built from the search key
            ' above, so the file lookup still uses the key.
            LogoName = Trim(Rs29.Fields("PICNAME").Value)
            ' PicRateW and PicrateH turn the bitmap's pixel size into the size passed to
            ' AddPicture, PicrateH also sizes the room check at the end, and PicLeft becomes the
            ' picture's left edge.
            PicRateW = Rs29.Fields("PICERATEWIDTH").Value   '圖片寬比例(相對EXCEL精英10點字體)
            PicrateH = Rs29.Fields("PICERATEHEIGHT").Value  '圖片高比例(相對EXCEL精英9排線距)
            PicLeft = Rs29.Fields("PICELEFT").Value         '圖片左邊界
            PicTop = Rs29.Fields("PICETOP").Value           '圖片上邊界
            '0215...
            If Trim(Dir(PicName2 & ".BMP")) <> "" Then
                PicFileName = PicName2 & ".BMP"
                HavePic = "Y"
            Else
                If Trim(Dir(PicName2 & ".PNG")) <> "" Then
                    PicFileName = PicName2 & ".PNG"
                    HavePic = "Y"
                Else
                    ' With none of the three files present, HavePic stays empty even though the
                    ' record was found, and the picture block at the end is skipped.
                    If Trim(Dir(PicName2 & ".JPG")) <> "" Then
                        PicFileName = PicName2 & ".JPG"
                        HavePic = "Y"
                    End If
                End If
            End If

            '新增...End
            Rs29.Close()
            Conn29.Close()
            ' RsOp29 is set to "N" only together with the two closes, so it changes only when a
            ' record was found.
            RsOp29 = "N"
        End If

        ' A row goes on the current page only while more than one and a half lines remain. So
        ' whenever the break branch runs, PAGEREST is at most 1.5 × LINH. Example: LINH 15,
        ' PAGEREST 20 → 20 ≤ 22.5, so the page breaks.
        If PAGEREST > LINH * 1.5 Then

            XFont = New Font("標楷體", 11)
            TTL1.Text = "訂單金額 :............... "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' Two leading spaces line the currency code up with the "- " and "+ " prefixes on the
            ' rows below.
            FLD9 = "  " & ExpTableStru.MDLR
            ' Format uses the current culture's separators. Example: 1234567.5 → "1,234,567.50"; 0
            ' → "0.00".
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            ' With both operands strings, + concatenates just as & does, so the rows below that
            ' use either one give the same text. Example: MDLR "USD", TAMT 1500 → "  USD1,500.00".
            TTL2.Text = FLD9 + FLD10
            ' RowTrn always holds the last row written, so it is raised first and the block then
            ' writes on the new value.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' Example: RowTrn raised from 40 to 41 → Range1 "A41" and Range2 "B41".
            Range2 = "B" & RowTrn
            ' The label goes in merged A:B and the amount in C, so each total line takes one sheet
            ' row.
            oXL.Range(Range1, Range2).Merge()
            ' Every amount row uses the same alignment codes for its label and its amount, so the
            ' totals line up in one column; change them in every copy together.
            oXL.Range(Range1).HorizontalAlignment() = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            ' Bold is cleared on each amount cell, so formatting already on these rows does not
            ' carry into the totals.
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment() = 3
            ' RowHeight set through one cell applies to the whole sheet row, so setting it again
            ' on column C of the same row just repeats the same height.
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text

            ' Range2 still holds the B address here, but only Range1 is used for the amount cell.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            ' PAGEREST is the height left on the current page, in the same points as RowHeight.
            ' Every written row takes LINH off it.
            PAGEREST = PAGEREST - LINH
        Else
            ' Clamped so the footer row below is never shorter than LINH.
            If PAGEREST < 0 Then PAGEREST = 0
            ' The footer takes a sheet row of its own before the page count moves on.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' Range2 switches to column C, so the footer spans all three table columns, not just
            ' the A:B label area.
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            ' Merging A:C lets the footer text run across the full width of the table, and the
            ' top-edge border is set on the whole merged span.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The footer row takes up the leftover space, so the next row starts at the top of the
            ' next page. Example: LINH 15, PAGEREST 12 → footer height 27.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            ' Format "####" prints nothing for 0, so Pag must be 1 or more for a number to show.
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
            ' Pag is raised after the footer is written, so the footer shows the page just
            ' finished.
            Pag = Pag + 1
            ' SignHeight grows by one full page height per break.
            SignHeight += PAGEHIGH
            ' PAGEREST is reset to a full page before PicChtTitle runs, so anything that call
            ' takes off PAGEREST comes out of the new page's budget.
            PAGEREST = PAGEHIGH
            ' Every break here sets MTIT to "2" and then calls PicChtTitle; keep the two together
            ' when adding another break.
            MTIT = "2"
            ' After the header call the order-total row is written again exactly as in the fit
            ' branch above; both copies must change together whenever the row layout changes.
            PicChtTitle()
            XFont = New Font("標楷體", 11)
            TTL1.Text = "訂單金額 :............... "
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' A negative TAMT prints its minus sign after the prefix; example: TAMT −50 → "
            ' USD-50.00" with MDLR "USD".
            FLD9 = "  " & ExpTableStru.MDLR
            FLD10 = Trim(Format(TAMT, "##,###,##0.00"))
            TTL2.Text = FLD9 + FLD10
            ' The retried row uses RowTrn + 1 as it stands when PicChtTitle returns, so it follows
            ' whatever row RowTrn then holds.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment() = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL1.Text
            ' RowTrn is not raised between the A:B write and this one, so the label and the amount
            ' share one sheet row.
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = TTL2.Text
            ' Only LINH comes off after the retry, since PAGEREST was set to PAGEHIGH just before;
            ' example: PAGEHIGH 700, LINH 15 → 685, if PicChtTitle leaves PAGEREST unchanged.
            PAGEREST = PAGEREST - LINH
        End If
        ' The discount is rounded to whole units with Math.Round's default banker's rounding, so
        ' its two decimals always print as .00. Example: TAMT 12345.67, ZZD 5 → 617.2835 → 617. A
        ' zero or negative result prints no row, but the value is still used in the tax and the
        ' grand total.
        OTAMT = Math.Round(TAMT * (ZZD / 100), 0)
        ' A discount of exactly zero, for example ZZD 0, leaves no discount line on the sheet.
        If OTAMT > 0 Then
            ' Same 1.5 × LINH room test as the order-total row; whatever height is left when the
            ' test fails goes to the footer.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' Trim removes the trailing space when Text70 is empty, leaving just the label and
                ' its colon.
                TTL1.Text = Trim("折扣 : " & Text70.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                ' The "- " prefix is two characters wide, the same width as the two spaces before
                ' the currency on the order-total row.
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                ' Each row is merged right after RowTrn is raised, and RowTrn only grows in this
                ' method, so no row is merged or written twice here.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                ' Break branch for the discount row: footer, new page, PicChtTitle, then the same
                ' discount text written again with the same OTAMT.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Example: LINH 15, PAGEREST 5 → footer height 20, and the discount row becomes
                ' the first row written after PicChtTitle returns.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                ' TTL1 and TTL2 are rebuilt after PicChtTitle instead of reused, so the retried
                ' row does not depend on what that call leaves in them.
                TTL1.Text = Trim("折扣 : " & Text70.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(OTAMT, "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        ' Tax is charged on the amount after discount and rounded to whole units. Example: TAMT
        ' 10000, OTAMT 500, Text431 "5", Text432 "1" → 9500 × 0.05 × 1 = 475. CDbl throws
        ' InvalidCastException when either box is blank or not a number.
        TaxAmt = Math.Round(((TAMT - OTAMT) * (CDbl(Text431.Text) / 100)) * CDbl(Text432.Text), 0)

        ' A zero or negative tax, as from a rate of 0 or a discount larger than TAMT, prints no
        ' tax row but still enters LastOdrAmt.
        If TaxAmt > 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' The label shows Text831 and Text832 as typed; the amount itself comes from
                ' Text431 and Text432.
                TTL1.Text = Trim("應稅: 發票" & Text831.Text & " 稅率:" & Text832.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                ' Example: TaxAmt 475 with MDLR "USD" → "+ USD475.00".
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                ' Break branch for the tax row, laid out like the discount break; only the label
                ' and the "+ " amount differ.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Example: LINH 15, PAGEREST −3 → clamped to 0 → footer height 15.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("應稅: 發票" & Text831.Text & " 稅率:" & Text832.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(TaxAmt, "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        '扣除
        '0211
        If Trim(Text833.Text) <> "" Or CDbl(Text834.Text) <> 0 Then
            ' This row uses LINH + 20 as its threshold instead of 1.5 × LINH; the two agree only
            ' when LINH is 40. Example: with LINH 15 it breaks at 35 or less instead of 22.5.
            If PAGEREST > LINH + 20 Then  '0409
                ' The condition above uses Or, which evaluates both operands, so
                ' CDbl(Text834.Text) runs even when Text833 has text. The row prints when the
                ' description is not blank or the amount is not zero, so a description with amount
                ' 0 prints "- USD0.00" when MDLR is "USD".
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text833.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                ' Example: Text834 "1500" → "1,500.00". CDbl parses with the current culture, so a
                ' number typed with another culture's separators can fail or be read differently.
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                ' Break branch for the first deduction. It is reached at PAGEREST ≤ LINH + 20, so
                ' with LINH 15 a PAGEREST of 30 already starts a new page here.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Example: LINH 15, PAGEREST 30 → footer height 45, taller than any footer under
                ' the 1.5 × LINH rule, which tops out at 37.5 for that LINH.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text833.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text834.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        ' Same rule as the first deduction: both sides are evaluated, so Text836 must be numeric.
        ' The threshold here is back to 1.5 × LINH.
        If Trim(Text835.Text) <> "" Or CDbl(Text836.Text) <> 0 Then
            ' Example: LINH 15 → the second deduction breaks at 22.5 or less, while the first
            ' deduction above broke at 35 or less.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text835.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                ' Break branch for the second deduction; the retried row repeats the Text835 label
                ' and the Text836 amount.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Under the 1.5 × LINH test this footer is at most 2.5 × LINH tall; example: LINH
                ' 15 → at most 37.5.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("扣除: " & Text835.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text836.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        ' Surcharge rows print with a "+ " prefix. Text838 must be numeric even when a description
        ' is given.
        If Trim(Text837.Text) <> "" Or CDbl(Text838.Text) <> 0 Then
            ' The test is strictly greater, so the limit itself breaks; example: LINH 16, PAGEREST
            ' 24 → 24 is not more than 24, and the surcharge goes to a new page.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' Surcharge labels use "增加: " with the same Trim as the deduction labels, so an
                ' empty description leaves just "增加:".
                TTL1.Text = Trim("增加: " & Text837.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                ' Break branch for the first surcharge; the retried row repeats the Text837 label
                ' and the Text838 amount.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text837.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text838.Text), "##,###,##0.00")
                TTL2.Text = FLD9 & FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        ' The second surcharge follows the same rule: it shows when Text839 is not blank or
        ' Text840 is not zero, and Text840 goes through CDbl either way because Or does not
        ' short-circuit.
        If Trim(Text839.Text) <> "" Or CDbl(Text840.Text) <> 0 Then
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text839.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Break branch for the second surcharge; the footer takes LINH plus the clamped
                ' remainder, as in every other break.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("增加: " & Text839.Text)
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "+ " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text840.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        '預付貨款
        If CDbl(Text841.Text) <> 0 Then
            ' The prepayment row depends only on the amount: any non-zero Text841 prints a row, a
            ' negative one as "- USD-200.00" for −200 with MDLR "USD", and a blank box throws in
            ' CDbl.
            If PAGEREST > LINH * 1.5 Then
                XFont = New Font("標楷體", 11)
                ' Trim drops the trailing space of the dot leader, unlike the order-total label,
                ' which keeps it.
                TTL1.Text = Trim("預付貨款 :............... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
                ' Break branch for the prepayment row; the retried row again reads Text841 through
                ' CDbl.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                XFont = New Font("TIMES NEW ROMAN", 10)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Example: LINH 15, PAGEREST 22 → footer height 37, the tallest an amount-row
                ' footer gets at this LINH apart from the first deduction.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                SignHeight += PAGEHIGH
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()
                XFont = New Font("標楷體", 11)
                TTL1.Text = Trim("預付貨款 :............... ")
                XFont = New Font("TIMES NEW ROMAN", FONTSZ)
                FLD9 = "- " & ExpTableStru.MDLR
                FLD10 = Format(CDbl(Text841.Text), "##,###,##0.00")
                TTL2.Text = FLD9 + FLD10
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "B" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment() = 4
                oXL.Range(Range1).Font.Name = "標楷體"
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
        '每頁末行
        If PAGEREST > LINH Then
            ' A rule of equals signs under the amount column. It prints even when the order total
            ' is the only amount row.
            OMK = "================"
            ' The rule rows need only more than one LINH of room, a looser test than the 1.5 ×
            ' LINH used for amount rows; example: LINH 15, PAGEREST 20 → the rule still fits.
            RowTrn = RowTrn + 1
            Range1 = "C" & RowTrn
            ' Only column C is written, so the rule sits under the amounts and A:B of this row
            ' stay unmerged and empty.
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            ' OMK is a fixed string written as is, not sized to the width of the amount above it.
            oXL.Range(Range1).Text = OMK
            PAGEREST = PAGEREST - LINH
        Else
            ' Break branch for the rule row: after the new header the rule is written at the top
            ' of the page, and the grand total follows it there.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Since this branch runs only at PAGEREST ≤ LINH, the footer here is at most 2 × LINH
            ' tall.
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
            Pag = Pag + 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            PicChtTitle()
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
        ' Grand total from the shown parts. Example: TAMT 10000, OTAMT 500, TaxAmt 475, Text434
        ' 100, Text436 0, Text438 50, Text440 0, Text841 2000 → 10000 − 500 + 475 − 100 + 50 −
        ' 2000 = 7925. Each box must hold a number, or CDbl throws.
        LastOdrAmt = TAMT - OTAMT + TaxAmt - CDbl(Text434.Text) - CDbl(Text436.Text) + CDbl(Text438.Text) + CDbl(Text440.Text) - CDbl(Text841.Text)

        ' The grand total also needs only more than one LINH; example: LINH 15, PAGEREST 18 → it
        ' fits here, although an amount row would have broken.
        If PAGEREST > LINH Then
            XFont = New Font("標楷體", 11)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' Example: LastOdrAmt 7925 with MDLR "USD" → C holds " :............... USD7,925.00".
            TTL1.Text = "總金額"
            ' Here the dot leader is part of the amount text in C, while the label in A:B is just
            ' "總金額".
            TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment() = 4
            oXL.Range(Range1).Font.Name = "標楷體"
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
            ' Break branch for the grand total; the total was computed before the room check, so
            ' both branches print the same LastOdrAmt.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("TIMES NEW ROMAN", 10)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
            Pag = Pag + 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            PicChtTitle()
            XFont = New Font("標楷體", 11)
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            TTL1.Text = "總金額"
            TTL2.Text = " :............... " & ExpTableStru.MDLR & Format(LastOdrAmt, "##,###,##0.00")
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment() = 4
            oXL.Range(Range1).Font.Name = "標楷體"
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
        '每頁末行
        If PAGEREST > LINH Then
            ' A row of V characters closes the grand total.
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
            ' Break branch for the V row: the grand total stays at the foot of the previous page
            ' and the closing V row opens the new one.
            If PAGEREST < 0 Then PAGEREST = 0
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH + PAGEREST
            oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
            Pag = Pag + 1
            SignHeight += PAGEHIGH
            PAGEREST = PAGEHIGH
            MTIT = "2"
            PicChtTitle()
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
        ' Blank spacer row. It is charged against PAGEREST without a page check, so PAGEREST can
        ' go below zero; the next break clamps it.
        RowTrn = RowTrn + 1
        ' Example: LINH 15, PAGEREST 10 → −5; the next room check fails, the footer clamps
        ' PAGEREST to 0 and gets height 15.
        PAGEREST = PAGEREST - LINH
        '附註欄
        For ed = 2 To 11
            ' A box holding the literal text "Text8" counts as empty. Clearing it also blanks the
            ' box on the form.
            If Trim(Me.Controls("Text8" & ed).Text) = "Text8" Then
                Me.Controls("Text8" & ed).Text = ""
            End If
            ' Ten pairs are checked, ed 2 through 11; a pair prints when either box holds text
            ' after trimming, and a pair with both boxes empty uses no rows.
            If Trim(Me.Controls("Text8" & ed).Text) <> "" Or
             Trim(Me.Controls("Text8" & 10 + ed).Text) <> "" Then
                ' The "裝船嘜頭:" / " 側嘜:" heading prints only when the ed = 2 pair has text. If that
                ' pair is empty, later pairs print with no heading.
                If ed = 2 Then
                    ' The heading has its own room check ahead of the pair row's check, so with
                    ' PAGEREST under two lines the heading ends one page and the first pair opens
                    ' the next.
                    If PAGEREST > LINH Then
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString("裝船碼頭:", XFont)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        ' The heading goes in A in bold and the side-mark heading in C plain, the
                        ' same columns the pair rows below use.
                        oXL.Range(Range1).Text = "裝船嘜頭:"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = " 側嘜:"
                        PAGEREST = PAGEREST - LINH
                    Else
                        ' Break branch for the marks heading; the heading is written on the new
                        ' page before the first pair.
                        If PAGEREST < 0 Then PAGEREST = 0
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        Range2 = "C" & RowTrn
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 10
                        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                        oXL.Range(Range1).RowHeight = LINH + PAGEREST
                        oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                        Pag = Pag + 1
                        SignHeight += PAGEHIGH
                        PAGEREST = PAGEHIGH
                        MTIT = "2"
                        PicChtTitle()
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString("裝船嘜頭:", XFont)
                        RowTrn = RowTrn + 1
                        Range1 = "A" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體 "
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = True
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Text = "裝船嘜頭:"
                        Range1 = "C" & RowTrn
                        oXL.Range(Range1).HorizontalAlignment = 2
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 11
                        oXL.Range(Range1).Font.Bold = False
                        oXL.Range(Range1).RowHeight = LINH
                        oXL.Range(Range1).Value = " 側嘜:"
                        PAGEREST = PAGEREST - LINH
                    End If
                End If
                ' The pair row is checked after the heading was charged, so the heading's own row
                ' is already off PAGEREST here.
                If PAGEREST > LINH Then
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text8" & ed).Text, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' The left box goes in A in bold and its partner in C; each pair takes one row
                    ' of height LINH however long its text is.
                    oXL.Range(Range1).Text = Me.Controls("Text8" & ed).Text
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & 10 + ed).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Break branch for a marks pair: the heading is not repeated on the new page,
                    ' only the pair itself is written again.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                    Pag = Pag + 1
                    SignHeight += PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PicChtTitle()
                    XFont = New Font("TIMES NEW ROMAN", 11)
                    Xsz = g.MeasureString(Me.Controls("Text8" & ed).Text, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = Me.Controls("Text8" & ed).Text
                    Range1 = "C" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Value = Me.Controls("Text8" & 10 + ed).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next ed
        '備註
        For el = 2 To 30
            ' + binds tighter than &, so "Text7" & el + 1 is read as "Text7" & (el + 1). For el 2
            ' that gives "Text73", not "Text721". The same holds for "Text8" & 10 + ed in the loop
            ' above, which gives "Text812" for ed 2.
            If Trim(Me.Controls("Text7" & el + 1).Text) = "Text7" Then
                Me.Controls("Text7" & el + 1).Text = ""
            End If
            ' The terms heading is written once, on the first pass, whether or not any term box
            ' has text, and before the Text71 check below is made.
            If el = 2 Then
                ' The heading needs more than two lines of room, not one and a half.
                If PAGEREST > LINH * 2 Then
                    ' A blank merged row goes above the heading, so this block uses two rows and
                    ' two LINH.
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    ' Only the row height is set on the spacer, so its fonts and alignment stay as
                    ' the sheet had them.
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = ""
                    PAGEREST = PAGEREST - LINH
                    oXL.Range(Range1).Text = ""
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    ' This heading spans A:C as one merged cell, unlike the marks heading, which
                    ' is split between A and C.
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "附註條款:"
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Break branch for the heading: the new page gets only the heading row,
                    ' without the blank row above it, so one LINH is charged.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                    Pag = Pag + 1
                    SignHeight += PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PicChtTitle()
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString("附註條款:", XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體 "
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    oXL.Range(Range1).Text = "附註條款:"
                    PAGEREST = PAGEREST - LINH
                End If
            End If
            ' Terms print only while Text71 does not hold the literal "Text7"; that single check
            ' turns off the whole list. Empty boxes are skipped and use no space.
            If Trim(Me.Controls("Text7" & el + 1).Text) <> "" And Trim(Text71.Text) <> "Text7" Then
                ' Over el 2 to 30 the boxes read are Text73 through Text731, 29 in all, each
                ' printed on its own merged A:C row in that order.
                If PAGEREST > LINH Then
                    XFont = New Font("標楷體", 11)
                    Xsz = g.MeasureString(Me.Controls("Text7" & el + 1).Text, XFont)
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 2
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 11
                    oXL.Range(Range1).Font.Bold = True
                    oXL.Range(Range1).RowHeight = LINH
                    ' The term text is written into one merged row of height LINH, so this code
                    ' does not spread longer text over extra rows.
                    oXL.Range(Range1).Text = Me.Controls("Text7" & el + 1).Text
                    PAGEREST = PAGEREST - LINH
                Else
                    ' Break branch for a term: the row written after PicChtTitle holds the term
                    ' itself, not the heading, so terms carried onto a new page appear there
                    ' without a heading.
                    If PAGEREST < 0 Then PAGEREST = 0
                    RowTrn = RowTrn + 1
                    Range1 = "A" & RowTrn
                    Range2 = "C" & RowTrn
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 10
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                    oXL.Range(Range1).RowHeight = LINH + PAGEREST
                    oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                    Pag = Pag + 1
                    SignHeight += PAGEHIGH
                    PAGEREST = PAGEHIGH
                    MTIT = "2"
                    PicChtTitle()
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
                    oXL.Range(Range1).Text = Me.Controls("Text7" & el + 1).Text
                    PAGEREST = PAGEREST - LINH
                End If
            End If
        Next el
        '國外訂單圖片post23
        If HavePic = "Y" Then
            ' The Bitmap is loaded only to read its pixel size. It keeps the image file open
            ' until Dispose, so Dispose must stay after the last use.
            Dim bm As New Bitmap(PicFileName)
            ' The pixel height feeds both the room check and the page-break charge below; the
            ' pixel width is used only for the picture width.
            PicHeight = bm.Height
            PicWidth = bm.Width
            ' The room needed is the scaled picture height plus 2 percent. Example: PicHeight 100,
            ' PicrateH 0.75 → 100 × 15 / 15.2851 × 0.75 × 1.02 ≈ 75.1.
            If PAGEREST > PicHeight * 15 / 15.2851 * PicrateH * 1.02 Then
                ' The picture's top is the Top of the cell two rows below the last written row;
                ' its left comes from PicLeft.
                R = oSheet.Cells(RowTrn + 2, 1)
                ' Size in points is the pixel size times the stored ratios. Example: 300 × 200 px
                ' with PicRateW 0.5 and PicrateH 0.75 → 150 × 150. With both tri-state flags true,
                ' the picture is linked to the file and also saved in the workbook.
                oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)
                ' The fit branch changes neither RowTrn nor PAGEREST; the picture covers rows from
                ' RowTrn + 2 downward without being counted in either.
                bm.Dispose()
            Else
                ' Break branch for the picture: footer, new page and header, then one empty row
                ' before the picture is placed.
                If PAGEREST < 0 Then PAGEREST = 0
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                ' Example: LINH 15, PAGEREST 40 and a needed height of 75 → the picture does not
                ' fit, and the footer is 55 tall.
                oXL.Range(Range1).RowHeight = LINH + PAGEREST
                oXL.Range(Range1).Value = "PAGE   " & Format(Pag, "####") & "     接 下 頁"
                Pag = Pag + 1
                PAGEREST = PAGEHIGH
                MTIT = "2"
                PicChtTitle()

                ' Reserves an empty bold row at the top of the new page before the image.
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
                ' The empty row still raises RowTrn, so the picture anchor two rows further down
                ' lands below it.
                oXL.Range(Range1).Text = ""
                ' Example: PicHeight 200 → PAGEREST drops by 150.
                PAGEREST = PAGEREST - PicHeight * 3 / 4

                ' As in the fit branch, the picture's top is two rows below RowTrn, here counted
                ' from the empty row just written.
                R = oSheet.Cells(RowTrn + 2, 1)
                ' The picture gets the same computed size in both branches; only its vertical
                ' position differs.
                oSheet.Shapes.AddPicture(PicFileName, Microsoft.Office.Core.MsoTriState.msoCTrue, Microsoft.Office.Core.MsoTriState.msoCTrue, PicLeft, R.Top, PicWidth * PicRateW, PicHeight * PicrateH)

                ' Dispose runs in each branch only after AddPicture, so the image file stays open
                ' until the picture has been added.
                bm.Dispose()

            End If
        End If
    End Sub
End Class
