' Writes rows of an account export into an Excel worksheet through the shared `oXL` object,
' choosing the row layout from the string in `MTIT`. Mode "1" writes one detail row from the
' current record of `ProSinMdl01.Rs5`, and calls `ClmTletoACNTEXCELALL` first when `Rect` is 1.
' Mode "1-0" writes a group header row from `MSNM`, `ExpTableStru.PKNO` and `CSAMT`. Mode "2"
' writes a three- or four-row summary block, and mode "3" writes a totals row plus a closing row.
' Every mode advances `RowTrn` before writing and lowers `PAGEREST` by `LINH` for each row added.
Imports System
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ClsLibBas
Imports Microsoft.VisualBasic.FileIO
Imports EXCEL = Microsoft.Office.Interop.Excel
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The four blocks are separate `If` tests on `MTIT`, not an `ElseIf` chain. Any other value of
    ''' `MTIT` writes nothing and leaves `RowTrn`, `PAGEREST` and `Rect` unchanged. Each block
    ''' writes to the twelve columns A to L.
    ''' </summary>
    Public Sub FldKindtoEXCELALL()
        ' Detail mode: fills `FLD1`–`FLD12` from the current `Rs5` record, then writes them across
        ' A to L of a new row. The caller must position `Rs5` on the record to export before each
        ' call, because nothing here moves the record set.
        If MTIT = "1" Then
            ' On the first detail call (`Rect` = 1), the column titles are written first. `Rect`
            ' then becomes 2, so the test below is true in the same call and the first detail row
            ' follows the titles directly.
            If Rect = 1 Then
                ClmTletoACNTEXCELALL()
                Rect = Rect + 1
            End If
            ' Either branch fills the same fields and adds 1 to `Rect`. From the second detail
            ' call on, `Rect` is past 2, the else branch runs, and the title routine is never
            ' called again until `Rect` is reset elsewhere.
            If Rect = 2 Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' Record fields are assigned as they come, with no conversion or empty-value
                ' handling here. Only the `PINUMBER`, `SNME` and three amount columns carry data;
                ' the other fields are blanked so that leftover values from an earlier call are
                ' not written.
                FLD4 = ProSinMdl01.Rs5.Fields("PINUMBER").Value
                FLD5 = ProSinMdl01.Rs5.Fields("SNME").Value
                FLD6 = ""
                ' Amounts are formatted with thousands separators and at least one digit, so
                ' 1234567 becomes "1,234,567" and 0 becomes "0" rather than an empty string.
                FLD7 = Format(ProSinMdl01.Rs5.Fields("UNNETAMT").Value, "###,###,##0")
                FLD8 = ""
                FLD9 = Format(ProSinMdl01.Rs5.Fields("UNTAXAMT").Value, "###,###,##0")
                FLD10 = Format(ProSinMdl01.Rs5.Fields("UNINVAMT").Value, "###,###,##0")
                FLD11 = ""
                FLD12 = ""
                Rect = Rect + 1
            Else
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = ProSinMdl01.Rs5.Fields("PINUMBER").Value
                FLD5 = ProSinMdl01.Rs5.Fields("SNME").Value
                FLD6 = ""
                FLD7 = Format(ProSinMdl01.Rs5.Fields("UNNETAMT").Value, "###,###,##0")
                FLD8 = ""
                FLD9 = Format(ProSinMdl01.Rs5.Fields("UNTAXAMT").Value, "###,###,##0")
                FLD10 = Format(ProSinMdl01.Rs5.Fields("UNINVAMT").Value, "###,###,##0")
                FLD11 = ""
                FLD12 = ""
                Rect = Rect + 1
            End If
            ' `RowTrn` is increased before any cell is touched, so it always holds the last row
            ' written. The caller must start it at the row just above where output should begin.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            ' Each cell gets the same pattern: alignment, font, size, bold off, vertical
            ' alignment, borders, row height, then value. Column A alone gets a left edge of style
            ' 9, which together with column L's right edge of style 9 forms the outer frame;
            ' interior right edges use style 3 in this row.
            oXL.Range(Range1).HorizontalAlignment = 2
            ' Column A uses the font named "標楷體", while B to L use Times New Roman.
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' Setting `RowHeight` through one cell sizes the whole worksheet row, so `LINH` fixes
            ' the row's height. The same value is later subtracted from `PAGEREST`.
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD1
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD2
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD3
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD4
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD5
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD6
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD7
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD8
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD9
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD10
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD11
            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' The right edge of L uses style 9, the same style as A's left edge, so each detail
            ' row closes the outer frame on both sides.
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Characters.Text = FLD12
            ' `PAGEREST` falls by exactly the height just given to the row, so it tracks the
            ' remaining space in the same units as `LINH`. One detail row costs one `LINH`.
            PAGEREST = PAGEREST - LINH
        End If
        If MTIT = "1-0" Then
            FLD1 = MSNM
            FLD2 = ExpTableStru.PKNO
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            FLD9 = "NT$"
            ' `CSAMT` is copied as it stands. Unlike the detail amounts, it is not passed through
            ' `Format` here, so whatever text the caller prepared appears in column J.
            FLD10 = CSAMT
            FLD11 = ""
            FLD12 = ""
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' The border layout matches the detail row: style 9 on A's left and L's right, and
            ' style 3 as the interior separators. The header row therefore lines up with the
            ' detail rows beneath it.
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD1
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD2
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD3
            Range1 = "D" & RowTrn
            ' Alignment in D, H, J and L uses the value 2 here, where the detail row uses 4 for
            ' the same columns.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD4
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD5
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD6
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD7
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD8
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD9
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            ' Only column J is written through `Characters.Text` in this row; the other eleven
            ' cells use `Value`.
            oXL.Range(Range1).Characters.Text = FLD10
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD11
            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD12
            PAGEREST = PAGEREST - LINH
        End If
        ' Summary mode: writes rows split into four merged blocks (A:C, D:G, H:J, K:L). It always
        ' writes three rows, plus a fourth when `MINAB` or `MOUAB` is non-zero, and each row
        ' lowers `PAGEREST` by `LINH`.
        If MTIT = "2" Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            ' After merging, the value and formatting go on the first cell of the block, which is
            ' where a merged area keeps its content. The right border is set on the last cell,
            ' `Range2`, because that cell carries the right edge of the merged block.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            ' The label and amount are joined with no separator, so a `CSAMT` of "1,000" gives
            ' "出貨金額1,000". Any spacing must already be part of the amount string.
            oXL.Range(Range1).Value = "出貨金額" & CSAMT
            Range1 = "D" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).RowHeight = LINH
            ' `CDCNT` is wrapped as a percentage before the amount. For example, `CDCNT` "5" and
            ' `CSDNTAM` "50" produce " - 折扣[5%]50".
            oXL.Range(Range1).Value = " - 折扣[" & CDCNT & "%]" & CSDNTAM
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The H:J and K:L blocks of the first summary row stay empty. They are merged and
            ' given borders and height only, so the frame stays continuous across the row.
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).RowHeight = LINH
            Range1 = "K" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            ' The second row repeats the A:C / D:G layout, with the tax percentage `CTXPT` in
            ' brackets followed by `CTAXA`, and the paid amount `CPPAYA` in D:G.
            oXL.Range(Range1).Value = " + 應稅[" & CTXPT & "%]" & CTAXA
            Range1 = "D" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = " - 已付貨款" & CPPAYA
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The prepayment balance is formatted and written only when `NAVRS` is positive. With
            ' `NAVRS` at 0 or below, H:J stays blank with default formatting but still gets its
            ' right border and row height.
            If NAVRS > 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
            End If
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).RowHeight = LINH
            If NAVRS > 0 Then oXL.Range(Range1).Value = " 預付款餘額" & CAVRS
            Range1 = "K" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' When `MINAB` and `MOUAB` are both 0, this third row is the last row of the block.
            ' Each of its merged areas then receives a continuous bottom border that closes the
            ' summary.
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' The row's label text comes from `MOURA` and `MINRA` rather than a literal, followed
            ' directly by `COUAA` and `CINAA`.
            oXL.Range(Range1).Value = " + " & MOURA & COUAA
            Range1 = "D" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = " - " & MINRA & CINAA
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The payable label and `CBEPAY` are placed on this row only when no fourth row will
            ' follow. Otherwise H:J and K:L are left empty here apart from height and right
            ' border.
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "此單應付金額:"
            Else
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
            End If
            Range1 = "K" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Characters.Text = CBEPAY
            Else
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
            End If
            ' This third row costs one `LINH`, whichever branch above ran.
            PAGEREST = PAGEREST - LINH
            ' This test is the exact complement of the `MINAB = 0 And MOUAB = 0` checks above, so
            ' exactly one of the third or fourth row carries the payable label, `CBEPAY` and the
            ' bottom border. For example, with `MINAB` 0 and `MOUAB` 5, four rows are written and
            ' `PAGEREST` drops by 4 × `LINH`; with both 0, three rows are written and it drops by
            ' 3 × `LINH`.
            If MINAB <> 0 Or MOUAB <> 0 Then
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH
                ' The fourth row uses the second set of label and amount values (`MOURB`/`COUAB`,
                ' `MINRB`/`CINAB`). Every block here gets a bottom border, because this row now
                ' ends the summary.
                oXL.Range(Range1).Value = " + " & MOURB & COUAB
                Range1 = "D" & RowTrn
                Range2 = "G" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = " - " & MINRB & CINAB
                Range1 = "H" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "此單應付金額:"
                Range1 = "K" & RowTrn
                Range2 = "L" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Characters.Text = CBEPAY
                PAGEREST = PAGEREST - LINH
            End If
        End If
        ' Totals mode: writes one row of three merged blocks (A:C, D:F, G:L) holding net total,
        ' tax and total payable, then one more merged A:L row. `PAGEREST` falls by 2 × `LINH` in
        ' all.
        If MTIT = "3" Then
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' Bottom edges in this row use style 9, the outer-frame style, so the totals row is
            ' underlined in the same style as the frame's sides. The A:C and D:F blocks set no
            ' right border, so only G:L's right edge closes the row.
            oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = "發票總淨額" & CTNETA
            Range1 = "D" & RowTrn
            Range2 = "F" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            ' The tax amount `CTXAMT` follows a spaced label. The amount string is appended
            ' unchanged, as with the other totals.
            oXL.Range(Range1).Value = "  應  稅" & CTXAMT
            Range1 = "G" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            ' The grand payable `CTBEPAY` is appended to a fixed label that ends in "NT$". The
            ' amount string therefore must not carry its own currency prefix if the text should
            ' read cleanly.
            oXL.Range(Range1).Value = " 此批應付款總額 ... NT$" & CTBEPAY
            PAGEREST = PAGEREST - LINH
            ' The closing row's `LINH` is subtracted before the row is formatted. The order does
            ' not matter because nothing between reads `PAGEREST`.
            RowTrn = RowTrn + 1
            PAGEREST = PAGEREST - LINH
            Range1 = "A" & RowTrn
            Range2 = "L" & RowTrn
            ' The closing row is merged across all twelve columns and left without a value. Only
            ' its row height and a style 9 bottom edge are set, adding one more framed line below
            ' the totals.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1, Range2).Cells.Borders(EXCEL.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        End If
    End Sub
End Class
