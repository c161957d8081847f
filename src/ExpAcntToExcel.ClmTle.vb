' Builds the two heading rows of a shipment payment detail sheet in the Excel worksheet reached
' through oXL: a merged title row with a page number, then a bordered column-header row. ClmTle
' reads and advances the shared row cursor RowTrn, and lowers the shared PAGEREST by the height it
' uses. Callers must place RowTrn on the row just above the heading before the call, and they pick
' up both values afterwards. Every header cell chooses the longest label variant whose measured
' width fits a budget held in the FldChr fields, and falls back to shorter wording when it does
' not fit.
Imports ADODB
Imports JRO
Imports System.IO.Directory
Imports System.IO.Path
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

#Region "清單抬頭"
    ''' <summary>
    ''' Writes exactly two rows, so RowTrn ends two higher than on entry. PAGEREST is reduced twice,
    ''' once for each row, so page-break logic that reads PAGEREST afterwards sees the heading's
    ''' height already deducted.
    ''' </summary>
    Sub ClmTle()
        ' When Para is "CMB" the title gets a "[合批]" (merged batch) suffix. Any other value,
        ' including an empty one, gives the plain title built from the trimmed PPINO and PKTRN.
        If Para <> "CMB" Then
            PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表"
        Else
            PIQTTLE = "訂單 " & Trim(PPINO) & " 第 " & PKTRN & " 批船貨款明細表[合批]"
        End If
        ' The 17-point font here is used only for measuring. The cell's real font size comes from
        ' ClmFtSze1, so changing one does not change the other.
        XFont = New System.Drawing.Font("標楷體", 17)
        RowTrn += 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' The title spans A through J, which leaves K:L on the same row free for the page number.
        oXL.Range(Range1, Range2).Merge()
        ' -4108 is Excel's xlCenter alignment constant, and the same value is used for every
        ' centred cell below.
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = ClmFtSze1
        oXL.Range(Range1).Font.Bold = True
        oXL.Range(Range1).Font.Underline = True
        ' Row height is the measured text height scaled by 15/15.2851 and then by 1.5. PAGEREST is
        ' reduced by the same expression below, so the two must change together.
        oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height * 15 / 15.2851 * 1.5
        oXL.Range(Range1).Value = PIQTTLE
        XFont = New System.Drawing.Font("標楷體", 11)
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = ClmFtSze5
        ' The page number comes from Pag as it stands when the heading is written. The caller is
        ' responsible for advancing it between pages.
        oXL.Range(Range1).Value = "第 " & Pag & " 頁"
        ' The height is recomputed with a fresh 17-point font, matching the title's row height, so
        ' that the remaining page space shrinks by exactly what the title row took.
        PAGEREST -= g.MeasureString(PIQTTLE, New System.Drawing.Font("標楷體", 17)).Height * 15 / 15.2851 * 1.5  ' 清單抬頭
        '=============================================================================
        XFont = New System.Drawing.Font("標楷體", 11)
        ' Starts the column-header row. Each cell below follows the same pattern: set the font,
        ' centre the text, draw the borders, then choose a label that fits.
        RowTrn += 1
        Range1 = "A" & RowTrn : oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        ' Only column A gets a left border. Later cells draw top, bottom and right, because their
        ' left edge is already the previous cell's right border.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        ' FldChr1 is compared with the label's measured width scaled by 15/129.17118. If it is at
        ' least the widest variant's scaled width, the double-spaced label is used; otherwise the
        ' next narrower variant is tried. The last variant is written with no width check at all.
        If FldChr1 >= g.MeasureString("工  廠", XFont).Width * 15 / 129.17118 Then
            ' Setting RowHeight through a single cell changes the whole row. Each header cell
            ' therefore overwrites the height set by the one before it, and the K:L label's
            ' height, set last, is the one that remains.
            Wid = g.MeasureString("工  廠", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "工  廠"
        ElseIf FldChr1 >= g.MeasureString("工 廠", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("工 廠", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "工 廠"
        Else
            Wid = g.MeasureString("工廠", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "工廠"
        End If
        '-------------------------------------
        Range1 = "B" & RowTrn : oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The wording shrinks from a five-character label to four, then to the short "訂單", as the
        ' budget in FldChr2 narrows.
        If FldChr2 >= g.MeasureString("出何單之貨", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("出何單之貨", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "出何單之貨"
        ElseIf FldChr2 >= g.MeasureString("何單之貨", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("何單之貨", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "何單之貨"
        Else
            Wid = g.MeasureString("訂單", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "訂單"
        End If
        '-------------------------------------
        Range1 = "C" & RowTrn : oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The two CaseType branches are identical except for the final fallback: "RT" gets "S",
        ' while every other case type gets "#".
        If ProSinMdl01.CaseType = "RT" Then
            If FldChr3 >= g.MeasureString("第幾筆", XFont).Width * 15 / 129.17118 Then
                Wid = g.MeasureString("第幾筆", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
                oXL.Range(Range1).Value = "第幾筆"
            ElseIf FldChr3 >= g.MeasureString("筆號", XFont).Width * 15 / 129.17118 Then
                Wid = g.MeasureString("筆號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
                oXL.Range(Range1).Value = "筆號"
            Else
                Wid = g.MeasureString("S", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
                oXL.Range(Range1).Value = "S"
            End If
        Else
            ' This branch repeats the RT test against FldChr3 with the same two longer labels.
            If FldChr3 >= g.MeasureString("第幾筆", XFont).Width * 15 / 129.17118 Then
                Wid = g.MeasureString("第幾筆", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
                oXL.Range(Range1).Value = "第幾筆"
            ElseIf FldChr3 >= g.MeasureString("筆號", XFont).Width * 15 / 129.17118 Then
                Wid = g.MeasureString("筆號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
                oXL.Range(Range1).Value = "筆號"
            Else
                Wid = g.MeasureString("#", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
                oXL.Range(Range1).Value = "#"
            End If
        End If
        '-------------------------------------
        Range1 = "D" & RowTrn : oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The spaced and unspaced forms of the product-number label have the same characters. Only
        ' the spacing changes the measured width, so the spaced form needs the larger FldChr4.
        If FldChr4 >= g.MeasureString("產 品 編 號", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("產 品 編 號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "產 品 編 號"
        ElseIf FldChr4 >= g.MeasureString("產品編號", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("產品編號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "產品編號"
        Else
            Wid = g.MeasureString("品號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "品號"
        End If
        '-------------------------------------
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        ' E:F is merged into one cell, so the label's fit is tested against the sum FldChr5 +
        ' FldChr6 rather than against a single field.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        ' The right border is drawn on Range2, the right-hand cell of the merge, while top and
        ' bottom borders span both cells so the merged block is fully outlined.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        If FldChr5 + FldChr6 >= g.MeasureString("出貨數量", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("出貨數量", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "出貨數量"
        ElseIf FldChr5 + FldChr6 >= g.MeasureString("出貨量", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("出貨量", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "出貨量"
        Else
            Wid = g.MeasureString("數量", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "數量"
        End If
        '-------------------------------------
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The unit-price label is tried with two spaces, then one, then none. Padding is dropped
        ' first, before any wording changes.
        If FldChr7 + FldChr8 >= g.MeasureString("單  價", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("單  價", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "單  價"
        ElseIf FldChr7 + FldChr8 >= g.MeasureString("單 價", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("單 價", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "單 價"
        Else
            Wid = g.MeasureString("單價", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "單價"
        End If
        '-------------------------------------
        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The subtotal variants differ in wording and spacing. "小    計" is padded with four
        ' spaces, so it can be wider than the plain "小計" chosen last.
        If FldChr9 + FldChr10 >= g.MeasureString("分項小計", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("分項小計", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "分項小計"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("小    計", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("小    計", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "小    計"
        Else
            Wid = g.MeasureString("小計", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "小計"
        End If
        '-------------------------------------
        Range1 = "K" & RowTrn
        Range2 = "L" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = ClmFtSze5 : oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter    ' 垂直置中對齊
        ' Only K:L's right edge uses a double line, which sets the table's outer right side apart
        ' from the single inner dividers.
        oXL.Range(Range2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlDouble
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        '-------------------------------------
        If FldChr9 + FldChr10 >= g.MeasureString("副報單筆號", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("副報單筆號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "副報單筆號"
        ElseIf FldChr9 + FldChr10 >= g.MeasureString("報單筆號", XFont).Width * 15 / 129.17118 Then
            Wid = g.MeasureString("報單筆號", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "報單筆號"
        Else
            Wid = g.MeasureString("副筆", XFont).Height * 15 / 15.2851 * 1.6 : oXL.Range(Range1).RowHeight = Wid
            oXL.Range(Range1).Value = "副筆"
        End If
        ' The deduction measures a string that is never written to the sheet, using the same 1.6
        ' height formula as the labels. PAGEREST therefore drops by the same amount whichever
        ' label variants were chosen above.
        PAGEREST -= g.MeasureString("第幾副報單筆號", XFont).Height * 15 / 15.2851 * 1.6  ' 清單抬頭
        '--------------------------------------------------------------------------
    End Sub
#End Region

End Class
