' Writes one header row of column captions into the Excel sheet held by oXL and charges its height
' against the remaining page space. Each caption block (A, B, optional C, D, merged E:F, G:H and
' I:J) is handled the same way: choose the longest caption variant whose measured width fits the
' column, then set borders, font and row height for that cell. Widths come from GDI+ MeasureString
' on the form's Graphics g, using a font that matches the cell font. That width is scaled by
' 15/129.17118 and compared with the FldChr width fields. The routine shares RowTrn,
' Range1/Range2, FONTSZ, PAGEREST and the NBRATLE/NBRBTLE labels with the rest of the form, so
' oXL, g and the FldChr widths must be set before it runs.
Imports System.Windows.Forms
Imports ADODB
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports EXCEL = Microsoft.Office.Interop.Excel

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

#Region "Documents Print Setting"

    ''' <summary>
    ''' Called once per header. RowTrn must hold the last written row, and PAGEREST must hold the
    ''' space left on the page.
    ''' </summary>
    Public Sub NoPicClmTleCht() '標題文字設置()
        ' Uses the same face and FONTSZ that every cell below receives, so measured widths and
        ' heights match what Excel renders.
        XFont = New System.Drawing.Font("標楷體", FONTSZ)
        ' Advances first, so the header goes on the row after the last written one. RowTrn is left
        ' pointing at the header row for the next writer.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' Column A is the only cell here that gets a left edge, which makes it the table's outer
        ' border. Its right edge uses style 1, while top, bottom and left use style 9.
        oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Caption cascade: the first variant whose scaled width fits FldChr1 wins, and "#" is
        ' written without any test. Example: a measured width of 129.17118 scales to 15, so
        ' FldChr1 = 15 picks "序號", while FldChr1 = 14 falls through to the next test.
        If FldChr1 >= (g.MeasureString("序號", XFont).Width * 15 / 129.17118) Then
            ' RowHeight applies to the whole sheet row, so each later column overwrites it. The
            ' caption chosen for the last column written (I:J) fixes the final header height.
            oXL.Range(Range1).RowHeight = g.MeasureString("序號", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "序號"
        ElseIf FldChr1 >= (g.MeasureString("Rec", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "Rec."
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "#"
        End If
        ' Chooses the labels for the number column(s). NBRATLE* feeds column B, and the paired
        ' options 4–9 also fill NBRBTLE* for column C. Each set has three variants tried in order:
        ' Chinese, full English, short English. If no option is checked, the labels keep whatever
        ' values they held before.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked = True Then
            ' The Chinese label for the OEM choice is read from ProSinMdl01 and trimmed, rather
            ' than fixed here.
            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "公司編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "工廠編號"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then  '不印編號
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then  '客號-OEM No.
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then  '客號-公司編號
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then '客號-工廠編號
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "公司編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        ' Column B has no left border of its own because column A's right edge already draws that
        ' line.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Only the second test adds EaMLen to FldChr2, giving the full English label extra
        ' allowance beyond the column width. The short label is the unconditional fallback.
        If FldChr2 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.1
                    oXL.Range(Range1).Value = NBRATLE1
                ElseIf (FldChr2 + EaMLen) >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.1
                    oXL.Range(Range1).Value = NBRATLE2
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.1
                    oXL.Range(Range1).Value = NBRATLE3
                End If
        ' Column C is written only for the paired options 4–9. For the single-number options and
        ' OptNbr10, cell C of this row is left unformatted and empty, and NBRBTLE* may hold stale
        ' text that is never used.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                    oXL.Range(Range1).Font.Name = "標楷體"
                    oXL.Range(Range1).Font.Size = FONTSZ
                    oXL.Range(Range1).Font.Bold = False
                    oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                    oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Same three-step cascade as column B but against FldChr3 alone, with no EaMLen
            ' allowance.
            If FldChr3 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.1
                        oXL.Range(Range1).Value = NBRBTLE1
                    ElseIf FldChr3 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.1
                        oXL.Range(Range1).Value = NBRBTLE2
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.1
                        oXL.Range(Range1).Value = NBRBTLE3
                    End If
        End If
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The first branch tests the width of "DESCRIPTION" but writes the Chinese caption and
        ' takes its height from that caption.
        If FldChr4 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("產品說明", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "產品說明"
        ElseIf FldChr4 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "Description"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "Describe"
        End If
        ' Quantity spans E:F. After Merge, value, font and alignment go to the top-left cell E,
        ' the right border goes on F to close the merged block, and top and bottom are drawn on
        ' both cells.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The fit test uses FldChr5 + FldChr6 because the caption spans both columns. The variants
        ' differ only in padding, so wider columns get the more spaced-out caption.
        If (FldChr5 + FldChr6) >= (g.MeasureString("數    量", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "數    量"
        ElseIf (FldChr5 + FldChr6) >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("數  量", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "數  量"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height * 1.1
                    oXL.Range(Range1).Value = "數量"
        End If
        ' Unit-price block G:H, laid out the same way as quantity with the width FldChr7 +
        ' FldChr8.
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Six-step cascade from the widest spaced Chinese caption to the English "Price", which is
        ' written without a test. Example: if the combined width fits "單價" but not "單  價", the
        ' third branch is taken.
        If (FldChr7 + FldChr8) >= (g.MeasureString("單    價", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單    價", XFont).Height * 1.1
            oXL.Range(Range1).Value = "單    價"
        ElseIf (FldChr7 + FldChr8) >= (g.MeasureString("單  價", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單  價", XFont).Height * 1.1
            oXL.Range(Range1).Value = "單  價"
        ElseIf (FldChr7 + FldChr8) >= (g.MeasureString("單價", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單價", XFont).Height * 1.1
            oXL.Range(Range1).Value = "單價"
        ElseIf (FldChr7 + FldChr8) >= (g.MeasureString("U/Price", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.1
            oXL.Range(Range1).Value = "U/Price"
        ElseIf (FldChr7 + FldChr8) >= (g.MeasureString("PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 1.1
            oXL.Range(Range1).Value = "PRICE"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.1
            oXL.Range(Range1).Value = "Price"
        End If
        ' Subtotal block I:J is the last column, so its right edge uses style 9 like the top and
        ' bottom, unlike the style-1 dividers between earlier columns.
        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = EXCEL.XlHAlign.xlHAlignCenter
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = EXCEL.XlVAlign.xlVAlignCenter
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Cascade over FldChr9 + FldChr10, from four spaces, to two, one and none, then English
        ' upper case and finally "Total".
        If (FldChr9 + FldChr10) >= (g.MeasureString("小    計", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小    計", XFont).Height * 1.1
            oXL.Range(Range1).Value = "小    計"
        ElseIf (FldChr9 + FldChr10) >= (g.MeasureString("小  計", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小  計", XFont).Height * 1.1
            oXL.Range(Range1).Value = "小  計"
        ElseIf (FldChr9 + FldChr10) >= (g.MeasureString("小 計", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小 計", XFont).Height * 1.1
            oXL.Range(Range1).Value = "小 計"
        ElseIf (FldChr9 + FldChr10) >= (g.MeasureString("小計", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小計", XFont).Height * 1.1
            oXL.Range(Range1).Value = "小計"
        ElseIf (FldChr9 + FldChr10) >= (g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height * 1.1
            oXL.Range(Range1).Value = "TOTAL"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 1.1
            oXL.Range(Range1).Value = "Total"
        End If
        ' Deducts one fixed height estimate based on a combined sample string, independent of
        ' which captions were chosen. PAGEREST therefore drops by the same amount for every header
        ' row, whatever RowHeight Excel ended up with.
        PAGEREST = PAGEREST - (g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.1)
    End Sub

#End Region

End Class
