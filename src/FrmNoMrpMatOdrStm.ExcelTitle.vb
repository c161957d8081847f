' Writes the quotation header block onto the Excel sheet held in oXL, one merged row at a time.
' Each row advances the shared row counter RowTrn and deducts its computed height from PAGEREST,
' so later output can tell how much page room is left. MTIT selects the layout: "0" writes the
' full header, from the company block through the recipient block, while "1" and "2" write only
' the company name, the title and the number row, and "2" adds an empty 8-point row. Every height
' comes from MeasureString on g with a measuring font, multiplied by 15 and divided by 19.627.
' Name and address widths from the same call are compared with 10773 before they are written. The
' method reads oXL, g, ExpTableStru, FONTSZ, ODDTE, MODR and the Text3 entries as they stand and
' leaves RowTrn on the last row it used.
Imports ADODB
Imports Microsoft.Office
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

    Public Sub ExcelTitle()
        ' The first row is claimed here whatever MTIT holds, so a value other than "0", "1" or "2"
        ' still advances RowTrn by one and writes nothing. The "1"/"2" branch writes its company
        ' name into the Range1 and Range2 set here, because it does not advance the row again
        ' before that first write.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' Full header: every step below advances RowTrn, merges A:J or a split of it, sets a row
        ' height and subtracts a matching amount from PAGEREST, so PAGEREST falls by the total
        ' height of the rows written.
        If MTIT = "0" Then
            XFont = New Font("標楷體", 20)
            ' The company name is tried at 20 points first, and its measured width times 15 must
            ' be at most 10773 to keep that size. For example, a measured width of 700 gives 10500
            ' and passes, while 720 gives 10800 and falls through to the 18-point test.
            If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                ' Row height is taken from the 20-point measuring font, the same size set in
                ' the cell. For example, a measured height of 20 gives 20 × 15 / 19.627 ≈ 15.29.
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                ' Fallback to 18 points, measured again with the new font. If the name is still
                ' too wide at this size, no branch below writes anything. The row then stays
                ' empty, unmerged and at its default height, RowTrn has already moved past it, and
                ' PAGEREST is unchanged.
                XFont = New Font("標楷體", 18)
                If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 18
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                        PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 18
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                        End If
                    End If
                End If
            End If
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' The address is measured with the 11-point font set here, not the 12-point size
            ' set in the cell.
            XFont = New Font("標楷體", 11)
            ' The address is only ever measured at 11 points, with no smaller size to fall back
            ' on. An address wider than the limit leaves this row blank and does not reduce
            ' PAGEREST, while the next row is still taken for the contact line.
            If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                        PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        If g.MeasureString(ExpTableStru.OURADD1, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = " " & ExpTableStru.OURADD1 & " "
                            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                        End If
                    End If
                End If
            End If
            ' The contact line is measured in Times New Roman at FONTSZ while the cell is set to
            ' 12 points. Both its fit test and its row height therefore follow FONTSZ, not the
            ' size shown in the sheet.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' Telephone, fax and e-mail are joined with two spaces between each, and that joined
            ' string is both measured and written. Unlike the name and address rows, it gets no
            ' padding spaces.
            If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 12
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 12
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                        PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        If g.MeasureString(ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = ExpTableStru.OURTEL & "  " & ExpTableStru.OURFAX & "  " & ExpTableStru.OUREMAIL
                            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                        End If
                    End If
                End If
            End If
            ' In this layout the title row height comes from an 11-point measurement scaled by
            ' 1.5, although the cell shows the title at 17 points, bold and underlined. For
            ' example, a measured height of 15 gives 15 × 15 / 19.627 × 1.5 ≈ 17.20.
            PIQTTLE = "報 價 單"
            XFont = New Font("標楷體", 11)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height * 15) / 19.627 * 1.5
            oXL.Range(Range1).Value = "  " & PIQTTLE & "  "
            PAGEREST = PAGEREST - (g.MeasureString(PIQTTLE, XFont).Height * 15) / 19.627 * 1.5
            XFont = New Font("標楷體", 11)
            ' The quote number and the date share one row. A:C holds 報價單編號 with ExpTableStru.PINO,
            ' H:J holds the date from ODDTE, and D:G is left empty.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = (g.MeasureString("報價單編號:", XFont).Height * 15) / 19.627 * 1.2
            oXL.Range(Range1).Value = "報價單編號: " & ExpTableStru.PINO & "  "
            ' Setting RowHeight through H:J changes the same row that was sized through A:C, so
            ' this later call decides the final height. PAGEREST is reduced once for the row,
            ' using a third measuring string and the same factor of 1.2.
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = (g.MeasureString("日期 ", XFont).Height * 15) / 19.627 * 1.2
            oXL.Range(Range1).Value = "日期 : " & ODDTE
            PAGEREST = PAGEREST - (g.MeasureString("日期 :", XFont).Height * 15) / 19.627 * 1.2
            XFont = New Font("標楷體", 11)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            ' The recipient row is sized at three times a fixed measuring string, so its height
            ' does not depend on the length of Text3(33).Text. A:G holds 致: followed by the
            ' recipient, and H:J on the same row holds 貴號詢價單 with MODR.
            oXL.Range(Range1).RowHeight = (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627 * 3
            oXL.Range(Range1).Value = "致: " & Text3(33).Text
            XFont = New Font("標楷體", 11)
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = (g.MeasureString("裝船嘜頭", XFont).Height * 15) / 19.627 * 3
            oXL.Range(Range1).Value = "貴號詢價單: " & MODR
            ' A single deduction covers both halves of the shared row. For example, a measured
            ' height of 15 gives 15 × 15 / 19.627 × 3 ≈ 34.39.
            PAGEREST = PAGEREST - (g.MeasureString("裝船嘜頭", XFont).Height * 15) / 19.627 * 3
            XFont = New Font("標楷體", 11)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627
            ' Text3(34) and Text3(35) are joined with nothing between them, after a four-space
            ' indent. The row is one measured line tall, with no multiplier.
            oXL.Range(Range1).Value = Space(4) & Text3(34).Text & Text3(35).Text
            PAGEREST = PAGEREST - (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627
            ' This row is measured in Times New Roman at FONTSZ while the cell uses 11 points.
            ' TEL, FAX and EMAIL labels are added here around Text3(37), Text3(38) and Text3(39),
            ' unlike the company contact row, which writes its stored values without labels.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627
            oXL.Range(Range1).Value = Space(4) & "TEL: " & Text3(37).Text & "  " & "FAX: " & Text3(38).Text & "  " & "EMAIL: " & Text3(39).Text
            PAGEREST = PAGEREST - (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627
            XFont = New Font("標楷體", 11)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627
            ' A row holding only two spaces closes the full header. Its height is still counted
            ' against PAGEREST, like any written row.
            oXL.Range(Range1).Value = "  "
            PAGEREST = PAGEREST - (g.MeasureString("裝船嘜頭:", XFont).Height * 15) / 19.627
        End If
        ' Short layouts. This test cannot match when the "0" block ran, so at most one layout runs
        ' per call. Its company name goes onto the row claimed at the top of the method, with no
        ' RowTrn advance before it.
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("標楷體", 20)
            ' Same 20-then-18-point sizing as the full layout, with the same outcome when the name
            ' fits neither size: the row is left blank and PAGEREST is unchanged.
            If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
            Else
                XFont = New Font("標楷體", 18)
                If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                    oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                    PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                Else
                    If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "標楷體"
                        oXL.Range(Range1).Font.Size = 18
                        oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                        oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                        PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                    Else
                        If g.MeasureString(ExpTableStru.OURCO, XFont).Width * 15 <= 10773 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "標楷體"
                            oXL.Range(Range1).Font.Size = 18
                            oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                            oXL.Range(Range1).Value = " " & ExpTableStru.OURCO & " "
                            PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
                        End If
                    End If
                End If
            End If
            PIQTTLE = "報 價 單"
            ' Here the title is measured at the 17-point size it is displayed in, so with the same
            ' factor of 1.5 this row comes out taller than the title row of the "0" layout. The
            ' title is written without padding spaces.
            XFont = New Font("標楷體", 17)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = (g.MeasureString(PIQTTLE, XFont).Height * 15) / 19.627 * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (g.MeasureString(PIQTTLE, XFont).Height * 15) / 19.627 * 1.5
            XFont = New Font("標楷體", 11)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            ' The number row spans A:J and has no date beside it. Its height and its deduction use
            ' two measuring strings, with and without the colon, at the same 11-point font and
            ' factor of 1.5.
            oXL.Range(Range1).RowHeight = (g.MeasureString("報價單號碼:", XFont).Height * 15) / 19.627 * 1.5
            oXL.Range(Range1).Value = "報價單號碼:  " & ExpTableStru.PINO
            PAGEREST = PAGEREST - (g.MeasureString("報價單號碼", XFont).Height * 15) / 19.627 * 1.5
            ' Layout "2" only: an empty A:J row sized from an 8-point measurement follows the
            ' number row. PAGEREST is reduced by that height.
            If MTIT = "2" Then
                XFont = New Font("標楷體", 8)
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).RowHeight = (g.MeasureString("W", XFont).Height * 15) / 19.627
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 15) / 19.627
            End If
        End If
    End Sub

End Class
