' Writes the header block of a purchase order into a worksheet, one row at a time, in the partial
' form class ElleVanOdrp. Three shared fields carry state through every step: RowTrn is advanced
' before each new row, Range1 and Range2 hold the first and last cell of the current row, and
' PAGEREST is reduced by each row height set here so later code knows how much page height is
' left. MTIT selects the layout: "0" writes the full header with addresses, dates, supplier and
' delivery lines, while "1" and "2" write only the company name, the title and the order number.
' RowTrn, PAGEREST, MTIT, g and oXL must already be set before the call.
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every call uses at least one row, because RowTrn is advanced before MTIT is checked. If MTIT
    ''' is not "0", "1" or "2", that row is left empty and PAGEREST is unchanged.
    ''' </summary>
    Sub PicChtTitleOLD()

        ' For MTIT "1" or "2" this row is the one that gets the company name, because Range1 and
        ' Range2 set just below are reused there unchanged.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "C" & RowTrn
        ' The full layout merges columns A to C for most rows. The supplier line merges only A to
        ' B.
        If MTIT = "0" Then

            '第一行 公司名稱________________________________________________________
            XFont = New Font("標楷體", 20)
            ' The company name is shrunk step by step until it fits the 718.2 width limit, trying
            ' sizes 20, 18, 16 and 14 in turn. For example, if it measures 800 wide at 20 and 700
            ' at 18, it is written at 18 and PAGEREST drops by the 18-point height. If no size
            ' fits, nothing is written and PAGEREST stays the same, but the row is still used.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' The cell text has a space on each side, but the width was checked on the name
                ' without those spaces.
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' PAGEREST is reduced by the same height given to the row, so the total matches
                ' the rows actually sized.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If

            '第二行 英文地址________________________________________________________
            RowTrn = RowTrn + 1
            ' The second row holds the two address parts joined with nothing between them.
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("標楷體", 12)
            ' The sizes are tried in the order 12, 13, 12, 11, and the first measurement within
            ' 718.2 is the one written. If none fits, this row is left empty and PAGEREST is not
            ' reduced.
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' Only a leading space is added here, unlike the company-name row.
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 13)
                Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 13
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 12)
                    Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("標楷體", 11)
                        Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 11
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If


            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            XFont = New Font("標楷體", 12)
            ' The phone, fax and email are joined with two spaces between each. The width is
            ' measured in 標楷體 at sizes 12, 11, 10 and 9, but the cell font is set to Times New
            ' Roman at whichever size passed. The row height also comes from that 標楷體 measurement.
            Xsz = g.MeasureString(OURTEL & "  " & OURFAX & "  " & OUREMAIL, XFont)

            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = OURTEL & "  " & OURFAX & "  " & OUREMAIL
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 11)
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
                    XFont = New Font("標楷體", 10)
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
                        XFont = New Font("標楷體", 9)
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


            ' The title text depends only on whether ProSinMdl01.Version is "TW". Any other value
            ' gives the second title.
            If ProSinMdl01.Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If

            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            ' The title row is made 1.5 times one measured line high, and PAGEREST is reduced by
            ' the same product. If you change the factor here, change it on the PAGEREST line too.
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)

            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            ' The width is measured but never checked. Only the height is used, scaled by 1.2 for
            ' the row below.
            Xsz = g.MeasureString((ExpTableStru.MFA & Space(67) & MUNI), XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "B" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' This row merges only A to B and is left-aligned. The two values are pushed apart by
            ' 67 spaces instead of being placed in separate cells.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' For the ELBEFEN case the cell gets blanks, but the row still takes the height
            ' measured from the full text, so later rows sit at the same place in both cases.
            If ProSinMdl01.CaseType = "ELBEFEN" Then
                oXL.Range(Range1)() = "    "
            Else
                oXL.Range(Range1)() = ExpTableStru.MFA & Space(67) & MUNI
            End If
            PAGEREST = PAGEREST - (Xsz.Height * 1.2)


            ' Spacer row. Range1 still names the supplier-side row written above, so the height
            ' is set on the new row by its own address.
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height


            XFont = New Font("標楷體", 11)
            ' The order number and the order date share one merged row, with 14 spaces between
            ' them. The date is read straight from Text80's text, so whatever that box holds is
            ' written as is.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)() = "訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text
            PAGEREST = PAGEREST - Xsz.Height


            XFont = New Font("TIMES NEW ROMAN", 11)
            ' This spacer row gets the height of one line of "SHIPPING MARK" in Times New Roman
            ' 11, but that text is never written. The string is used only to get a line height.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("標楷體", 11)
            ' The delivery date comes from Text81's text and the payment term from OURPTERM, with
            ' 10 spaces between them.
            Xsz = g.MeasureString("交貨日期:  " & Text81.Text & Space(10) & "付款條件:  " & OURPTERM, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)() = "交貨日期:  " & Text81.Text & Space(10) & "付款條件:  " & OURPTERM
            ' The row height is set a second time with the same value. PAGEREST is still reduced
            ' only once for this row.
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' This is a second spacer of the same measured height, which separates the date rows
            ' from the supplier rows.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("標楷體", 11)
            ' The supplier name row is followed directly by the supplier address, with no spacer
            ' between them.
            Xsz = g.MeasureString("供應廠商:  " & ExpTableStru.CSTMNAME, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)() = "供應廠商:  " & ExpTableStru.CSTMNAME
            PAGEREST = PAGEREST - Xsz.Height


            XFont = New Font("標楷體", 11)
            ' Nine leading spaces indent the address. The same spaces are included in the
            ' measurement, so the height matches the written text.
            Xsz = g.MeasureString(Space(9) & ExpTableStru.MADDA, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)() = Space(9) & ExpTableStru.MADDA
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("TIMES NEW ROMAN", 11)
            ' This spacer separates the supplier address from the delivery-place lines.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & RowTrn).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("標楷體", 11)
            ' The delivery-place line is fixed text with empty bracket boxes. Nothing in the data
            ' fills them in.
            Xsz = g.MeasureString("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)() = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
            PAGEREST = PAGEREST - Xsz.Height

            XFont = New Font("標楷體", 11)
            ' The second option line puts the WAREHOUSE value after its own empty bracket box.
            Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)() = "         [    ] " & WAREHOUSE
            PAGEREST = PAGEREST - Xsz.Height


        End If
        ' The compact layout starts on the row chosen at the top of the method, because Range1 and
        ' Range2 still name it. This is a separate If rather than an ElseIf, but it cannot overlap
        ' the "0" branch because MTIT can only match one of them.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("標楷體", 20)
            ' This uses the same 20, 18, 16, 14 step-down and the same 718.2 limit as the full
            ' layout. If no size fits, the row stays empty and PAGEREST is not reduced.
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("標楷體", 16)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 16
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("標楷體", 14)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 14
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            If ProSinMdl01.Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If
            XFont = New Font("標楷體", 17)
            ' The title row's height comes from measuring the padded company name at 17 points,
            ' not the title text. Only the height of this measurement is used.
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)

            '訂單號________________________________________________________
            XFont = New Font("標楷體", 11)
            ' The order number row is also made 1.5 times one line high. Underline is turned off
            ' explicitly here, unlike in the full layout.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "訂單號碼:  " & PPINO
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
            ' Layout "2" adds one more empty merged row whose only visible feature is a bottom
            ' border. This draws a line under the order number.
            If MTIT = "2" Then
                XFont = New Font("標楷體", 11)
                ' Measuring a single space at 標楷體 11 gives one line height for the separator row.
                ' The 8-point font set below does not affect that height.
                Xsz = g.MeasureString(" ", XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                ' The border goes on the bottom edge of the merged A to C range. Its line style is
                ' set by the number 9, passed straight to Excel.
                oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - Xsz.Height
            End If
        End If

    End Sub

End Class
