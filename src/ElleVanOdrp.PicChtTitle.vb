' Builds the header block at the top of a purchase-order worksheet one row at a time, and keeps a
' running budget of vertical page space. Each row follows the same steps: advance RowTrn, point
' Range1 and Range2 at columns A and C of that row, store the result of g.MeasureString for the
' row's text and font in Xsz, merge and format the range through oXL, set the row height from Xsz,
' write the text, then subtract the height from PAGEREST. MTIT chooses the layout. "0" gives the
' full block with company details, order fields and supplier rows. "1" and "2" give a short block
' with the company name, title and order number. RowTrn, Range1, Range2, XFont, Xsz, PAGEREST and
' PIQTTLE are not locals, so the advanced row and the reduced page budget stay in place for
' whatever runs after this method.
Imports System.Environment
Imports ADODB
Imports ADOX
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Drawing.Printing


Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first row advanced here is the one the first written row uses in every layout. For MTIT
    ''' "1" or "2", the company name goes into the Range1/Range2 set just below, with no further
    ''' advance. For any other MTIT value, this row advance and range assignment are the only
    ''' effects.
    ''' </summary>
    Public Sub PicChtTitle()
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "C" & RowTrn
        ' The company name is tried at 20, 18, 16 and 14, and written at the first size whose
        ' measured width is at most 718.2. For example, a width of 800 at size 20 fails and 700 at
        ' size 18 fits, so the cell gets size 18, the row height is that measured height, and
        ' PAGEREST drops by it. The cell value has one space on each side, but only the bare name
        ' is measured.
        If MTIT = "0" Then
            XFont = New System.Drawing.Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 3
                oXL(Range1).Font.Name = "標楷體"
                oXL(Range1).Font.Size = 20
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = " " & OURCO & " "
                PAGEREST -= Xsz.Height
            Else
                XFont = New System.Drawing.Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 3
                    oXL(Range1).Font.Name = "標楷體"
                    oXL(Range1).Font.Size = 18
                    oXL(Range1).RowHeight = Xsz.Height
                    oXL(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New System.Drawing.Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL(Range1, Range2).Merge()
                        oXL(Range1).HorizontalAlignment = 3
                        oXL(Range1).Font.Name = "標楷體"
                        oXL(Range1).Font.Size = 16
                        oXL(Range1).RowHeight = Xsz.Height
                        oXL(Range1).Value = " " & OURCO & " "
                        PAGEREST -= Xsz.Height
                    Else
                        ' If even size 14 is too wide, nothing is written. The row keeps its
                        ' existing height and PAGEREST is not reduced, but RowTrn has already
                        ' moved on, so the next row still starts below an empty one.
                        XFont = New System.Drawing.Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL(Range1, Range2).Merge()
                            oXL(Range1).HorizontalAlignment = 3
                            oXL(Range1).Font.Name = "標楷體"
                            oXL(Range1).Font.Size = 14
                            oXL(Range1).RowHeight = Xsz.Height
                            oXL(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The address row joins OURADD1 and OURADD2 with no separator and follows the same
            ' fit-or-shrink chain, ending at size 11. The written value gets a single leading
            ' space. If no attempt fits, the row is left empty and PAGEREST is unchanged.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New System.Drawing.Font("標楷體", 12)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            If Xsz.Width <= 718.2 Then
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 3
                oXL(Range1).Font.Name = "標楷體"
                oXL(Range1).Font.Size = 12
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST -= Xsz.Height
            Else
                XFont = New System.Drawing.Font("標楷體", 13)
                Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 3
                    oXL(Range1).Font.Name = "標楷體"
                    oXL(Range1).Font.Size = 12
                    oXL(Range1).RowHeight = Xsz.Height
                    oXL(Range1).Value = " " & OURADD1 & OURADD2
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New System.Drawing.Font("標楷體", 12)
                    Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL(Range1, Range2).Merge()
                        oXL(Range1).HorizontalAlignment = 3
                        oXL(Range1).Font.Name = "標楷體"
                        oXL(Range1).Font.Size = 12
                        oXL(Range1).RowHeight = Xsz.Height
                        oXL(Range1).Value = " " & OURADD1 & OURADD2
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("標楷體", 11)
                        Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL(Range1, Range2).Merge()
                            oXL(Range1).HorizontalAlignment = 3
                            oXL(Range1).Font.Name = "標楷體"
                            oXL(Range1).Font.Size = 11
                            oXL(Range1).RowHeight = Xsz.Height
                            oXL(Range1).Value = " " & OURADD1 & OURADD2
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If

            ' The contact row joins OURTEL, OURFAX and OUREMAIL with two spaces between each,
            ' trying sizes 12, 11, 10 and 9. The width test measures in 標楷體 at each size, while
            ' the cell font is set to Times New Roman at that same size. The 718.2 limit therefore
            ' applies to the 標楷體 measurement.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New System.Drawing.Font("標楷體", 12)
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
            If Xsz.Width <= 718.2 Then
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 3
                oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL(Range1).Font.Size = 12
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST -= Xsz.Height
            Else
                XFont = New System.Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 3
                    oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL(Range1).Font.Size = 11
                    oXL(Range1).RowHeight = Xsz.Height
                    oXL(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New System.Drawing.Font("標楷體", 10)
                    Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL(Range1, Range2).Merge()
                        oXL(Range1).HorizontalAlignment = 3
                        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL(Range1).Font.Size = 10
                        oXL(Range1).RowHeight = Xsz.Height
                        oXL(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("標楷體", 9)
                        Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL(Range1, Range2).Merge()
                            oXL(Range1).HorizontalAlignment = 3
                            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL(Range1).Font.Size = 9
                            oXL(Range1).RowHeight = Xsz.Height
                            oXL(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If
            End If
            ' Only the exact string "TW" selects the order title; every other Version value
            ' selects the contract title. The chosen string stays in PIQTTLE after the method
            ' returns.
            If Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If

            ' The title row is bold and underlined, with a height 1.5 times the measured height.
            ' For example, a measured height of 20 gives a row height of 30, and PAGEREST drops by
            ' 30.
            XFont = New System.Drawing.Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 3
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 17
            oXL(Range1).Font.Bold = True
            oXL(Range1).Font.Underline = True
            oXL(Range1).RowHeight = Xsz.Height * 1.5
            oXL(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5

            ' This row is measured in bold Times New Roman 11, the same font the cell gets. The
            ' text puts MFA and MUNI on one left-aligned line with 67 spaces between them, and the
            ' row is 1.2 times the measured height: 20 becomes 24.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            Xsz = g.MeasureString(ExpTableStru.MFA & Space(67) & MUNI, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = True
            oXL(Range1).RowHeight = Xsz.Height * 1.2
            ' For ELBEFEN the row is left blank, but its height still comes from the full measured
            ' text. PAGEREST therefore drops by the same amount for every case type, and the rows
            ' below land in the same place.
            If (CaseType = "ELBEFEN") Then
                oXL(Range1)().Text = "    "
            Else
                oXL(Range1)().Text = ExpTableStru.MFA & Space(67) & MUNI
            End If
            PAGEREST -= Xsz.Height * 1.2

            ' This spacer row is neither merged nor written. It reuses Xsz from the MFA/MUNI
            ' measurement, so its height and its PAGEREST deduction equal that line's unscaled
            ' height.
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            ' The order number and order date share one left-aligned row with 14 spaces between
            ' them. The date is taken directly from Text80's text, so whatever is typed there
            ' appears as is.
            XFont = New System.Drawing.Font("標楷體", 11)
            Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = False
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1)().Text = "訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text
            PAGEREST -= Xsz.Height

            ' "SHIPPING MARK" is measured here only to get a row height and is never written. The
            ' row is an empty gap one Times New Roman 11 line high, placed between the two
            ' order-field rows.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            ' The delivery date comes from Text81's text and the payment terms from OURPTERM, with
            ' 16 spaces between them on one left-aligned row.
            XFont = New System.Drawing.Font("標楷體", 11)
            Xsz = g.MeasureString("交貨日期:  " & Text81.Text & Space(16) & "付款條件:  " & OURPTERM, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = False
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1)().Text = "交貨日期:  " & Text81.Text & Space(16) & "付款條件:  " & OURPTERM
            PAGEREST -= Xsz.Height

            ' This is the same empty gap as before, sized by measuring "SHIPPING MARK" in Times
            ' New Roman 11. It separates the date and terms row from the supplier rows.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            oXL(Range1).RowHeight = Xsz.Height
            PAGEREST -= Xsz.Height

            ' The supplier name row takes CSTMNAME from ExpTableStru after a label and two spaces.
            ' It is left-aligned and not bold, like the other field rows.
            XFont = New System.Drawing.Font("標楷體", 11)
            Xsz = g.MeasureString("供應廠商:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = False
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1)().Text = "供應廠商:  " & ExpTableStru.CSTMNAME
            PAGEREST -= Xsz.Height

            ' The supplier address goes on its own row, indented with nine spaces. The spaces are
            ' included both in the measured string and in the written text.
            XFont = New System.Drawing.Font("標楷體", 11)
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = False
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1)().Text = Space(9) & ExpTableStru.MADDA
            PAGEREST -= Xsz.Height

            'CaseType
            If CaseType <> "ELLEVAN" Then
                ' Only case types other than ELLEVAN get this spacer and the delivery-place rows.
                ' For ELLEVAN the header ends after the supplier address.
                RowTrn += 1
                oXL(Range1).RowHeight = Xsz.Height
                PAGEREST -= Xsz.Height

                XFont = New System.Drawing.Font("標楷體", 11)
                ' The delivery-place row is fixed text with two empty bracket boxes and no data
                ' from fields. Its measured height sets the row height and the PAGEREST deduction.
                Xsz = g.MeasureString("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "標楷體"
                oXL(Range1).Font.Size = 11
                oXL(Range1).Font.Bold = False
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1)().Text = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
                PAGEREST -= Xsz.Height

                XFont = New System.Drawing.Font("標楷體", 11)
                ' The warehouse row clears the right edge border of A:C with LineStyle 0 and sets
                ' the height on the whole range. PAGEREST is not reduced here. Xsz is left
                ' untouched until the last subtraction in this block, which takes off this row's
                ' height.
                Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "標楷體"
                oXL(Range1).Font.Size = 11
                oXL(Range1).Font.Bold = False
                oXL(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 0
                oXL(Range1, Range2).RowHeight = Xsz.Height
                oXL(Range1)().Text = "         [    ] " & WAREHOUSE

                ' A merged, empty row only 1 high closes the block. PAGEREST drops by 1 for it and
                ' then by Xsz.Height, which is still the warehouse measurement. For example, a
                ' warehouse height of 18 gives a total drop of 19 here.
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "標楷體"
                oXL(Range1).Font.Size = 11
                oXL(Range1).Font.Bold = False
                oXL(Range1, Range2).RowHeight = 1
                oXL(Range1).Value = ""
                PAGEREST -= 1
                PAGEREST -= Xsz.Height
            End If

        End If

        ' In the short layout, Range1 and Range2 still point at the row advanced at the start of
        ' the method, because the MTIT "0" branch did not run. The company name goes there with
        ' the same 20, 18, 16, 14 fallback. If nothing fits, the row is left empty with no
        ' PAGEREST change.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New System.Drawing.Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 3
                oXL(Range1).Font.Name = "標楷體"
                oXL(Range1).Font.Size = 20
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = " " & OURCO & " "
                PAGEREST -= Xsz.Height
            Else
                XFont = New System.Drawing.Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL(Range1, Range2).Merge()
                    oXL(Range1).HorizontalAlignment = 3
                    oXL(Range1).Font.Name = "標楷體"
                    oXL(Range1).Font.Size = 18
                    oXL(Range1).RowHeight = Xsz.Height
                    oXL(Range1).Value = " " & OURCO & " "
                    PAGEREST -= Xsz.Height
                Else
                    XFont = New System.Drawing.Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL(Range1, Range2).Merge()
                        oXL(Range1).HorizontalAlignment = 3
                        oXL(Range1).Font.Name = "標楷體"
                        oXL(Range1).Font.Size = 16
                        oXL(Range1).RowHeight = Xsz.Height
                        oXL(Range1).Value = " " & OURCO & " "
                        PAGEREST -= Xsz.Height
                    Else
                        XFont = New System.Drawing.Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL(Range1, Range2).Merge()
                            oXL(Range1).HorizontalAlignment = 3
                            oXL(Range1).Font.Name = "標楷體"
                            oXL(Range1).Font.Size = 14
                            oXL(Range1).RowHeight = Xsz.Height
                            oXL(Range1).Value = " " & OURCO & " "
                            PAGEREST -= Xsz.Height
                        End If
                    End If
                End If

            End If

            ' The title here is the order title whatever Version holds. Its row height does not
            ' come from the title text: it comes from the company name with its padding spaces,
            ' measured in 標楷體 17, times 1.5.
            PIQTTLE = "採 購 訂 單"
            XFont = New System.Drawing.Font("標楷體", 17)
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 3
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 17
            oXL(Range1).Font.Bold = True
            oXL(Range1).Font.Underline = True
            oXL(Range1).RowHeight = Xsz.Height * 1.5
            oXL(Range1).Value = PIQTTLE
            PAGEREST -= Xsz.Height * 1.5

            ' The order number stands alone on this row at 1.5 times its measured height. After
            ' the value is written, the right edge border of the merged A:C range is cleared with
            ' LineStyle 0.
            XFont = New System.Drawing.Font("標楷體", 11)
            Xsz = g.MeasureString("訂單號碼:  " & PPINO, XFont)
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = False
            oXL(Range1).Font.Underline = False
            oXL(Range1).RowHeight = Xsz.Height * 1.5
            oXL(Range1).Value = "訂單號碼:  " & PPINO
            oXL(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 0
            PAGEREST -= Xsz.Height * 1.5

            ' An empty separator row 3 high gets a bottom border with LineStyle 9 across A:C.
            ' PAGEREST drops by exactly 3, matching the fixed height rather than a measurement.
            RowTrn += 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL(Range1, Range2).Merge()
            oXL(Range1).HorizontalAlignment = 2
            oXL(Range1).Font.Name = "標楷體"
            oXL(Range1).Font.Size = 11
            oXL(Range1).Font.Bold = False
            oXL(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL(Range1, Range2).RowHeight = 3
            oXL(Range1).Value = ""
            PAGEREST -= 3

            ' Only MTIT "2" adds this last blank row. Its height comes from a single space
            ' measured in 標楷體 11, while the cell font is set to Times New Roman 8. PAGEREST drops
            ' by that measured height.
            If MTIT = "2" Then
                XFont = New System.Drawing.Font("標楷體", 11)
                Xsz = g.MeasureString(" ", XFont)
                RowTrn += 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL(Range1, Range2).Merge()
                oXL(Range1).HorizontalAlignment = 2
                oXL(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL(Range1).Font.Size = 8
                oXL(Range1).Font.Bold = False
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = ""
                PAGEREST -= Xsz.Height
            End If
        End If
    End Sub
End Class
