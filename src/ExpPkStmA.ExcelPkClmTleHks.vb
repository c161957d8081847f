' Writes one header row of a table into the Excel sheet reached through oXL, with headings in
' columns A to K, and charges that row against PAGEREST. It moves the shared row counter RowTrn
' forward first, so the caller must leave RowTrn on the row before the header. Each column gets
' the same cell formatting. It then gets the longest label variant whose width, measured by
' g.MeasureString in XFont, fits that column's FldChr width. The OptNbr options pick the
' number-column titles, and ExpTableStru.PRTFORM decides whether columns H to K appear.
Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form


#Region "Method"
    Sub ExcelPkClmTleHks()
        ' The row moves forward before anything is written, so the header lands one row below
        ' where RowTrn stood on entry, and RowTrn still points at the header row on return.
        RowTrn = RowTrn + 1                        '第四列

        '-----------------------------------
        Range1 = "A" & CStr(RowTrn)
        ' Range1 is a shared field reused as the address of the cell being styled. Every column
        ' block rebuilds it from its column letter and RowTrn before touching oXL.Range.
        oXL.Range(Range1).HorizontalAlignment = 3
        ' The fit tests measure with XFont, not with this cell font. The chosen labels only match
        ' what the sheet shows while XFont corresponds to TIMES NEW ROMAN at FONTSZ.
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Borders are set cell by cell, so each column block owns its own edges. A also sets a
        ' left edge, D and K set a right edge, and the other columns set only top and bottom.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Label variants are tried in turn, and the first whose measured width is not larger than
        ' FldChr1 wins. For example, with FldChr1 = 40, a four-space label measuring 50 and a
        ' two-space label measuring 38, the two-space label is written.
        If FldChr1 >= g.MeasureString("箱    號", XFont).Width Then
            ' RowHeight on a single cell sets the height of the whole worksheet row. Each later
            ' column that assigns RowHeight overwrites this value, so only the last assignment in
            ' the method decides the row's final height.
            oXL.Range(Range1).RowHeight = g.MeasureString("箱    號", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "箱    號"
        ElseIf FldChr1 >= g.MeasureString("箱  號", XFont).Width Then                 '必須空2個字元
            oXL.Range(Range1).RowHeight = g.MeasureString("箱  號", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "箱  號"
        Else
            ' The unspaced label is written even when it does not fit FldChr1, because this column
            ' has no narrower variant.
            oXL.Range(Range1).RowHeight = g.MeasureString("箱號", XFont).Height * 1.2                              '設定列高
            oXL.Range(Range1).Value = "箱號"
        End If
        '-----------------------------------
        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column B repeats the search against its own width FldChr2. Its last branch writes a
        ' single-character label whatever the width.
        If FldChr2 >= g.MeasureString("Odr Rec", XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString("筆號", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "筆號"
        ElseIf FldChr2 >= g.MeasureString("Rec", XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "Rec"
        ElseIf FldChr2 >= g.MeasureString("rec", XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString("rec", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "rec"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.2                              '設定列高
            oXL.Range(Range1).Value = "#"
        End If
        '-----------------------------------
        If OptNbr0.Checked Or OptNbr20.Checked Then                        '2004/07/06 Add Or OptNbr20.Checked
            NBRATLE1 = "原廠編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked Then
            NBRATLE1 = "公司編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked Then
            NBRATLE1 = "工廠編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked Then
            NBRATLE1 = "客戶編號" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked Then
            NBRATLE1 = "CUSTOMER NUMBER" : NBRATLE2 = "Customer Number" : NBRATLE3 = "Custm No."
        ElseIf OptNbr5.Checked Then
            ' From this branch on, the B titles are set as well. The earlier branches and the Else
            ' leave NBRBTLE1 to NBRBTLE3 holding whatever they held before this call.
            NBRATLE1 = "原廠編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "公司編號" : NBRBTLE2 = "OEM Number" : NBRBTLE3 = "Oem No."
        ElseIf OptNbr6.Checked Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "客戶編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked Then
            NBRATLE1 = "客戶編號" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr14.Checked Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr15.Checked Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr16.Checked Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Custm No."
        ElseIf OptNbr17.Checked Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr18.Checked Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Custm No."
        ElseIf OptNbr19.Checked Then
            NBRATLE1 = "MAKER NUMBER" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Custm No."
        Else
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        End If
        ' Column C gets the same formatting as A and B. It then tries the titles chosen above
        ' against FldChr3 in the order 1, 2, 3.
        Range1 = "C" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr3 >= g.MeasureString(NBRATLE1, XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr3 >= g.MeasureString(NBRATLE2, XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = NBRATLE2
        ElseIf FldChr3 >= g.MeasureString(NBRATLE3, XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = NBRATLE3
        Else
            ' If none of the three titles fits, a short generic label is written in place of a
            ' title.
            oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2                              '設定列高
            oXL.Range(Range1).Value = "No."
        End If
        '-----------------------------------
        If OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
            Range1 = "D" & CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' Column D takes a right edge where the other columns take their first top-edge
            ' setting. This closes the two-number group on its right.
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr4 >= g.MeasureString(NBRBTLE1, XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr4 >= g.MeasureString(NBRBTLE2, XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = NBRBTLE2
            ElseIf FldChr4 >= g.MeasureString(NBRBTLE3, XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = NBRBTLE3
            Else
                ' When no D title fits, the row height is still set from a sample string but the
                ' cell is left blank. Column C, by contrast, falls back to a visible label.
                oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2                              '設定列高
                oXL.Range(Range1).Value = ""
            End If
        End If
        '-----------------------------------
        Range1 = "E" & CStr(RowTrn)
        ' Column E tries an upper-case, a mixed-case and an abbreviated heading against FldChr5,
        ' in that order.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr5 >= g.MeasureString("DESCRIPTION", XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "DESCRIPTION"
        ElseIf FldChr5 >= g.MeasureString("Description", XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "Description"
        ElseIf FldChr5 >= g.MeasureString("Des.", XFont).Width Then
            ' The third test measures the abbreviation with its trailing period but writes it
            ' without one. The written text is therefore no wider than what was measured.
            oXL.Range(Range1).RowHeight = g.MeasureString("Des", XFont).Height * 1.2                               '設定列高
            oXL.Range(Range1).Value = "Des"
        Else
            ' If column E is too narrow for every variant, it gets a blank heading, and the row
            ' height is still taken from a sample string.
            oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2                              '設定列高
            oXL.Range(Range1).Value = ""
        End If
        '-------------------------------------
        Range1 = "F" & CStr(RowTrn)
        ' This heading spans columns F and G. Both addresses are built, and Range2 serves as a
        ' second shared scratch address.
        Range2 = "G" & CStr(RowTrn)
        ' Merging first makes F the top-left cell of the merged area. That is why font, alignment,
        ' height and value go through Range1 alone, while the borders use the full F:G range so
        ' the edges run along both cells.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The heading sits in two merged columns, so its labels are compared with the sum FldChr6
        ' + FldChr7. For example, widths 30 and 25 give 55 units of room, and the first label
        ' measuring 55 or less is written.
        If (FldChr6 + FldChr7) >= g.MeasureString("數  量", XFont).Width Then               '-----必須空2個字元
            oXL.Range(Range1).RowHeight = g.MeasureString("數  量", XFont).Height * 1.2
            oXL.Range(Range1).Value = "數  量"
        ElseIf (FldChr6 + FldChr7) >= g.MeasureString("數 量", XFont).Width Then                                                   '-----必須空1個字元
            oXL.Range(Range1).RowHeight = g.MeasureString("數 量", XFont).Height * 1.2
            oXL.Range(Range1).Value = "數 量"
        ElseIf (FldChr6 + FldChr7) >= g.MeasureString("數量", XFont).Width Then
            oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height * 1.2
            oXL.Range(Range1).Value = "數量"                                    '-----不須空字
        Else
            ' The final fallback switches to a Latin abbreviation, which is written whatever the
            ' width.
            oXL.Range(Range1).RowHeight = g.MeasureString("Qty", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Qty"
        End If
        '-----------------------------------
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Column H tries spellings of the same heading against FldChr8 that differ only in
            ' punctuation and case, then ends with a two-letter fallback written regardless of
            ' fit.
            If FldChr8 >= g.MeasureString("N.W./KGS", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("N.W./KGS", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "N.W./KGS"
            ElseIf FldChr8 >= g.MeasureString("NW/KGS", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("NW/KGS", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "NW/KGS"
            ElseIf FldChr8 >= g.MeasureString("Nw/Kgs", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Nw/Kgs", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "Nw/Kgs"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Nw", XFont).Height * 1.2                              '設定列高
                oXL.Range(Range1).Value = "Nw"
            End If
            '-----------------------------------G.W./KGS
            Range1 = "I" & CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr9 >= g.MeasureString("G.W./KGS", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("G.W./KGS", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "G.W./KGS"
            ElseIf FldChr9 >= g.MeasureString("GW/KGS", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("GW/KGS", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "GW/KGS"
            ElseIf FldChr9 >= g.MeasureString("Gw/Kgs", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Gw/Kgs", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "Gw/Kgs"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Gw", XFont).Height * 1.2                              '設定列高
                oXL.Range(Range1).Value = "Gw"
            End If
            '-----------------------------------
            Range1 = "J" & CStr(RowTrn)
            ' Column J follows the same pattern with FldChr10. In non-ADVFA layouts its RowHeight
            ' is the last one assigned, so it fixes the height of the whole header row.
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr10 >= g.MeasureString("MEA/CFT", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("MEA/CFT", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "MEA/CFT"
            ElseIf FldChr10 >= g.MeasureString("Mea/Cft", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Mea/Cft", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "Mea/Cft"
            ElseIf FldChr10 >= g.MeasureString("mea/cft", XFont).Width Then
                oXL.Range(Range1).RowHeight = g.MeasureString("mea/cft", XFont).Height * 1.2                               '設定列高
                oXL.Range(Range1).Value = "mea/cft"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Cft", XFont).Height * 1.2                              '設定列高
                oXL.Range(Range1).Value = "Cft"
            End If
            '-----------------------------------        第四行         K 箱數
            Range1 = "K" & CStr(RowTrn)
            ' Column K has no width test and sets no RowHeight. It always receives the same fixed
            ' heading, whatever the FldChr fields hold.
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' K is the only column given all four edges, each with the same line style, so it
            ' closes the table's right side in the non-ADVFA layout.
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).Value = "箱數"
        End If
        ' The header row is charged against the remaining page height as one line of XFont:
        ' the height of "W" times 1.2, the same factor used for the row heights above, in every
        ' layout.
        PAGEREST = PAGEREST - (g.MeasureString("W", XFont).Height * 1.2)   '留給表頭用(不包含OTHER)
    End Sub

#End Region

End Class
