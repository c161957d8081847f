' Writes the header block of a purchase-order sheet into the Excel worksheet behind oXL, one row
' at a time. RowTrn is the shared row cursor: it is advanced before every row, and the A/C (or
' A/B) cell addresses are rebuilt from it. PAGEREST is shared as well, and each row height the
' method sets is subtracted from it. Every text row is sized from a g.MeasureString result, and
' several rows try smaller fonts until the text fits a fixed width. MTIT selects the layout: "0"
' gives the full letterhead and order details, while "1" and "2" give a shorter block with only
' the company name, the title and the order number.
Imports Microsoft.Office.Interop

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Emits the header rows starting after the current RowTrn and leaves RowTrn on the last row it
    ''' touched, so the caller's next rows follow directly below. If MTIT is not "0", "1" or "2",
    ''' only the first increment happens and nothing is written.
    ''' </summary>
    Public Sub PicChtTitleOLD()
        ' This first row is prepared for both layouts. The "1"/"2" branch reuses these
        ' Range1/Range2 values for the company name without advancing RowTrn again.
        RowTrn = RowTrn + 1
        Range1 = "A" & CStr(RowTrn)
        Range2 = "C" & CStr(RowTrn)
        ' Full layout: company name, address, contact line, title, an MFA/MUNI line, date and
        ' order lines, supplier, address and delivery-place lines, with blank spacer rows in
        ' between.
        If MTIT = "0" Then
            XFont = New Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            ' 718.2 is the width limit used by every fit check in this method, in the units
            ' MeasureString returns. When the name fits at 20pt, the cells are merged, the text is
            ' written with a padding space on each side, and the row height is taken from the same
            ' measurement.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                ' Fallback ladder 20 → 18 → 16 → 14. For example, a name measuring 750 wide at
                ' 20pt and 700 at 18pt is written at 18pt, with the 18pt height.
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
                        ' If the name is still wider than the limit at 14pt, nothing is merged or
                        ' written and PAGEREST is left unchanged. The row cursor has already
                        ' moved, so an empty row remains.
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
            ' The address row joins OURADD1 and OURADD2 into one string, measures it, and writes
            ' it with a single leading space. Trailing padding is not added here.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            XFont = New Font("標楷體", 12)
            Xsz = g.MeasureString(OURADD1 & OURADD2, XFont)
            ' Same fit-or-shrink pattern as the company name. Each successful branch subtracts
            ' only the height measured at the size that passed the check.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = 12
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURADD1 & OURADD2
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("標楷體", 13)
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
                        ' Last size tried for the address. If the text does not fit here, the row
                        ' is left blank and its height is not charged to PAGEREST.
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
            ' The contact row holds telephone, fax and e-mail separated by two spaces. The width
            ' and height are measured with a 標楷體 font object, while the cell itself is given Times
            ' New Roman at the matching point size.
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            XFont = New Font("標楷體", 12)
            ' The ladder for this row runs 12 → 11 → 10 → 9. Text that is still too wide at 9pt
            ' produces an empty row.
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
            ' The title text depends only on whether Version equals "TW". Any other value,
            ' including empty, selects the second title.
            If Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If
            ' The title row is never shrunk. It is given 1.5 times its measured 17pt height, and
            ' PAGEREST is reduced by the same scaled amount so the budget matches the real row
            ' height.
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
            ' MFA and MUNI are placed on one line, separated by 67 spaces, so the two values sit
            ' apart within the merged cells. The measurement uses bold 11pt Times New Roman,
            ' matching the cell formatting set below.
            XFont = New Font("TIMES NEW ROMAN", 11, FontStyle.Bold)
            Xsz = g.MeasureString(MFA & Space(67) & MUNI, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            ' Unlike the other text rows, this one merges only columns A and B.
            Range2 = "B" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.2
            ' For CaseType "ELBEFEN" the row is written blank. It keeps the height measured from
            ' MFA and MUNI, so the rows below land in the same place either way.
            If CaseType = "ELBEFEN" Then
                oXL.Range(Range1)().Text = "    "
            Else
                oXL.Range(Range1)().Text = MFA & Space(67) & MUNI
            End If
            ' The 1.2 factor used for the row height is also used here, so PAGEREST stays in step
            ' with the height given to the row.
            PAGEREST = PAGEREST - (Xsz.Height * 1.2)
            ' A spacer row: only its height is set, using the bold 11pt measurement from the
            ' MFA/MUNI line. Nothing is merged or written.
            RowTrn = RowTrn + 1
            oXL.Range("A" & CStr(RowTrn)).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("標楷體", 11)
            ' The order-number row. PPINO and the Text80 box contents are joined with 14 spaces
            ' and fixed Chinese labels. The combined string is measured once and written without
            ' any width check, so long values are not shrunk.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "訂單號碼:  " & PPINO & Space(14) & "訂貨日期:  " & Text80.Text
            PAGEREST = PAGEREST - (Xsz.Height)
            ' "SHIPPING MARK" is measured only to get the height of an 11pt Times New Roman line.
            ' The string itself is never written; the row stays empty.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & CStr(RowTrn)).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("標楷體", 11)
            ' The delivery-date and payment-terms row combines the Text81 box contents with
            ' OURPTERM, separated by 10 spaces. It is measured and written once, at 11pt.
            Xsz = g.MeasureString("交貨日期:  " & Text81.Text & Space(10) & "付款條件:  " & OURPTERM, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "交貨日期:  " & Text81.Text & Space(10) & "付款條件:  " & OURPTERM
            oXL.Range(Range1).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - (Xsz.Height)
            ' Second spacer row, with the same height source as the first.
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & CStr(RowTrn)).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("標楷體", 11)
            ' Supplier row with CSTMNAME. There is no width check, so the measured height is the
            ' only thing the measurement controls.
            Xsz = g.MeasureString("供應廠商:  " & CSTMNAME, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "供應廠商:  " & CSTMNAME
            PAGEREST = PAGEREST - (Xsz.Height)
            XFont = New Font("標楷體", 11)
            ' The supplier address is indented with 9 spaces so it lines up under the text after
            ' the supplier label. The measurement includes the indent.
            Xsz = g.MeasureString(Space(9) & MADDA, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = Space(9) & MADDA
            PAGEREST = PAGEREST - (Xsz.Height)
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' Third spacer row, placed before the delivery-place lines.
            Xsz = g.MeasureString("SHIPPING MARK", XFont)
            RowTrn = RowTrn + 1
            oXL.Range("A" & CStr(RowTrn)).RowHeight = Xsz.Height
            PAGEREST = PAGEREST - Xsz.Height

            ' The delivery-place line is a fixed string with two bracketed choices. Because it
            ' never varies, its measured height is constant.
            XFont = New Font("標楷體", 11)
            Xsz = g.MeasureString("交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "交貨地點: [    ]  碼頭/貨櫃場    [    ]    待通知"
            PAGEREST = PAGEREST - (Xsz.Height)
            XFont = New Font("標楷體", 11)
            ' This continuation line starts with nine spaces so its bracket sits under the
            ' brackets of the line above, followed by the WAREHOUSE value.
            Xsz = g.MeasureString("         [    ] " & WAREHOUSE, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1)().Text = "         [    ] " & WAREHOUSE
            PAGEREST = PAGEREST - (Xsz.Height)
        End If
        ' Short layout. No address, contact, date or supplier rows are written; only the company
        ' name, title and order number, plus a ruled blank row when MTIT is "2".
        If MTIT = "1" Or MTIT = "2" Then
            XFont = New Font("標楷體", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            If Xsz.Width <= 718.2 Then
                ' Range1/Range2 still point at the row prepared at the top of the method, because
                ' the "0" branch did not run. The company name therefore lands on that first row,
                ' using the same 20 → 18 → 16 → 14 ladder.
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
            If Version = "TW" Then
                PIQTTLE = "採 購 訂 單"
            Else
                PIQTTLE = "採 購 合 同"
            End If
            XFont = New Font("標楷體", 17)
            ' The title row's height here comes from measuring the padded company name at 17pt,
            ' not the title text. The height is then scaled by 1.5, exactly as in the full layout.
            Xsz = g.MeasureString(" " & OURCO & " ", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
            XFont = New Font("標楷體", 11)
            ' The order-number row is also given 1.5 times its measured height. Underline is
            ' cleared explicitly because this range follows the underlined title row.
            Xsz = g.MeasureString("訂單號碼:  " & PPINO, XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & CStr(RowTrn)
            Range2 = "C" & CStr(RowTrn)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height * 1.5
            oXL.Range(Range1).Value = "訂單號碼:  " & PPINO
            PAGEREST = PAGEREST - (Xsz.Height * 1.5)
            ' Only MTIT "2" adds this row. It is an empty merged row whose bottom edge gets a
            ' border, drawn with line style 9.
            If MTIT = "2" Then
                XFont = New Font("標楷體", 11)
                Xsz = g.MeasureString(" ", XFont)
                RowTrn = RowTrn + 1
                Range1 = "A" & CStr(RowTrn)
                Range2 = "C" & CStr(RowTrn)
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 8
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                ' The height comes from measuring a single space in 11pt 標楷體, even though the cell
                ' font is set to 8pt Times New Roman. PAGEREST is reduced by that measured height.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
                PAGEREST = PAGEREST - (Xsz.Height)
            End If
        End If
    End Sub
End Class
