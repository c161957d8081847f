' Writes one block of an account export into Excel through COM interop, picked by the shared flag
' MTIT: "1" writes a detail row from the current Rs5 record, "1-0" a customer heading row, "2" a
' three- or four-row settlement summary, and "3" a batch total plus a closing row. Each block
' advances the shared counter RowTrn before filling columns A to L, so successive calls stack rows
' downward without a row argument. Every row written lowers PAGEREST by LINH. All text comes from
' class fields the caller must set first, and any other MTIT value writes nothing and changes no
' counter.
Imports ADODB
Imports Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel
Imports PELNEREX.ModuleProc
Imports PELNEREX.ModuleExcel
Imports PELNEREX.ModuleAXC10

Partial Public Class ExpAcntToExcelRt
    Inherits Form

    ''' <summary>
    ''' The If blocks test distinct MTIT values, so at most one of them runs per call. In the
    ''' unmerged rows FLD1 to FLD12 map one to one onto columns A to L. The summary blocks instead
    ''' merge columns into groups such as A–C, D–G (or D–F), H–J and K–L and write label plus amount
    ''' into the first cell of each group.
    ''' </summary>
    Sub FldKindtoEXCELALL()
        '------- 明細列資料 -----
        If MTIT = "1" Then
            '印表頭
            If Rect = 1 Then
                Call ClmTletoACNTEXCELALL()
                Rect = Rect + 1
            End If
            ' Both branches fill the same fields and both advance Rect, so after the first detail
            ' row Rect keeps counting 3, 4, 5 and so on. The split only sets apart the first row
            ' after the titles.
            If Rect = 2 Then
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                ' PINUMBER is placed as it comes from the record. Only the five amount fields
                ' below pass through Format.
                FLD4 = Rs5.Fields("PINUMBER").Value
                ' The SNME and CODE values are joined with no separator, e.g. "ABC" and "001" give
                ' "ABC001" in column E.
                FLD5 = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                ' The pattern groups thousands and keeps no decimals: 1234567 gives "1,234,567",
                ' and because of the trailing "0" placeholder a zero amount still shows as "0"
                ' rather than an empty cell.
                FLD6 = Format(Rs5.Fields("STAMT").Value, "###,###,##0")
                FLD7 = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0")
                FLD8 = Format(Rs5.Fields("PSTKAMT").Value, "###,###,##0")
                FLD9 = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0")
                FLD10 = Format(Rs5.Fields("UNINVAMT").Value, "###,###,##0")
                FLD11 = ""
                FLD12 = ""
                Rect = Rect + 1
            Else
                FLD1 = ""
                FLD2 = ""
                FLD3 = ""
                FLD4 = Rs5.Fields("PINUMBER").Value
                FLD5 = Rs5.Fields("SNME").Value & Rs5.Fields("CODE").Value
                FLD6 = Format(Rs5.Fields("STAMT").Value, "###,###,##0")
                FLD7 = Format(Rs5.Fields("UNNETAMT").Value, "###,###,##0")
                FLD8 = Format(Rs5.Fields("PSTKAMT").Value, "###,###,##0")
                FLD9 = Format(Rs5.Fields("UNTAXAMT").Value, "###,###,##0")
                FLD10 = Format(Rs5.Fields("UNINVAMT").Value, "###,###,##0")
                FLD11 = ""
                FLD12 = ""
                Rect = Rect + 1
            End If
            ' The counter is advanced before writing, so RowTrn always holds the last row already
            ' used; with RowTrn at 10 on entry this detail row lands on row 11.
            RowTrn = RowTrn + 1
            'A
            Range1 = "A" & RowTrn
            ' Column A gets a left edge in a different style from the inner right edges, drawing
            ' the outer left side of the table. Column L mirrors this on its right edge further
            ' down.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD1
            'B
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD2
            'C
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD3
            'D
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD4
            'E
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD5
            'F
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD6
            'G
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD7
            'H
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD8
            'I
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD9
            'J
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD10
            'K
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD11
            'L
            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD12

            ' Each detail row uses exactly one LINH of the remaining page height.
            PAGEREST = PAGEREST - LINH
        End If

        '------- 客戶代號 -----
        If MTIT = "1-0" Then
            '印客戶代號
            FLD1 = MSNM '客戶名稱
            FLD2 = ExpTableStru.PKNO '客戶代號
            FLD3 = ""
            FLD4 = ""
            FLD5 = ""
            FLD6 = ""
            FLD7 = ""
            FLD8 = ""
            FLD9 = "NT$"
            FLD10 = CSAMT
            FLD11 = ""
            FLD12 = ""
            ' As with the detail row, one row is added and RowTrn ends on it.
            RowTrn = RowTrn + 1
            'A
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD1
            'B
            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD2
            'C
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD3
            'D
            Range1 = "D" & RowTrn
            ' Unlike the detail row, columns D, F, H, J and L here use alignment 2 and column E
            ' gets no right border, so this heading row does not follow the detail grid column for
            ' column.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD4
            'E
            Range1 = "E" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD5
            'F
            Range1 = "F" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD6
            'G
            Range1 = "G" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD7
            'H
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD8
            'I
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD9
            'J
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Text = FLD10
            'K
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD11
            'L
            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD12

            PAGEREST = PAGEREST - LINH
        End If

        ' Three rows are written when MINAB and MOUAB are both zero, otherwise four, so PAGEREST
        ' drops by 3 or 4 times LINH. With LINH at 18 that is 54 or 72, and with RowTrn at 10 on
        ' entry the three-row case fills rows 11 to 13.
        If MTIT = "2" Then
            RowTrn = RowTrn + 1
            'AC
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            ' After Merge, alignment, font and value are set on the first cell, which drives the
            ' merged area. The right border is set on the last cell Range2 so it falls on the
            ' right edge of the whole group rather than inside it.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            ' CSAMT is the same amount shown in column J of the customer heading row. It is
            ' concatenated as the caller prepared it, so any number formatting must already be
            ' done.
            oXL.Range(Range1).Value = "出貨金額" & CSAMT
            'DG
            Range1 = "D" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = LINH
            ' CDCNT is the percentage shown inside the brackets and CSDNTAM the amount after it,
            ' both joined to the label as plain text.
            oXL.Range(Range1).Value = " - 折扣[" & CDCNT & "%]" & CSDNTAM
            'HJ
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            ' H–J and K–L on this first summary row hold no text. They are merged only so their
            ' borders and height line up with the rows below.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = LINH
            'KL
            Range1 = "K" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH

            PAGEREST = PAGEREST - LINH
            RowTrn = RowTrn + 1
            'AC
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            ' CTXPT fills the bracketed rate and CTAXA the amount, following the same
            ' label-plus-value pattern as the row above.
            oXL.Range(Range1).Value = " + 應稅[" & CTXPT & "%]" & CTAXA
            'DG
            Range1 = "D" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = " - 已付貨款" & CPPAYA
            'HJ
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The prepaid balance is formatted and written only when NAVRS is positive. With NAVRS
            ' at 0 or below the merged H–J cell stays blank.
            If NAVRS > 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
            End If
            ' The right border and height are set whatever NAVRS is, so the grid line between H–J
            ' and K–L is never broken.
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = LINH
            If NAVRS > 0 Then
                oXL.Range(Range1).Value = " 預付款餘額" & CAVRS
            End If
            'KL
            Range1 = "K" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH

            PAGEREST = PAGEREST - LINH
            '有加、減時，此單應付金額要為第二行
            RowTrn = RowTrn + 1
            'AC
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' When MINAB and MOUAB are both zero this third row is the last of the block, so each
            ' group gets a bottom border that closes the summary. Otherwise the bottom border is
            ' left for the fourth row.
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' MOURA with COUAA and MINRA with CINAA give the label and amount of the first add and
            ' subtract items, shown after " + " and " - ".
            oXL.Range(Range1).Value = " + " & MOURA & COUAA
            'DG
            Range1 = "D" & RowTrn
            Range2 = "G" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = " - " & MINRA & CINAA
            'HJ
            Range1 = "H" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
            oXL.Range(Range1).RowHeight = LINH
            ' In the both-zero case the payable label goes in H–J and CBEPAY in K–L on this row.
            ' Otherwise the Else branch only sets the right border and the same label and amount
            ' move to the next row, so CBEPAY is written once in either case.
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).Value = "此單應付金額:"
            Else
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            End If
            'KL
            Range1 = "K" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            If MINAB = 0 And MOUAB = 0 Then
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = CBEPAY
            Else
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            End If

            ' This is the third row of the block and is deducted in both branches.
            PAGEREST = PAGEREST - LINH
            ' 雙貨單才增加此動作
            If MINAB <> 0 Or MOUAB <> 0 Then
                '有加、減時，此單應付金額要為第二行

                RowTrn = RowTrn + 1
                'AC
                Range1 = "A" & RowTrn
                ' This row shows the second add and subtract items from MOURB with COUAB and MINRB
                ' with CINAB, repeats the payable label with CBEPAY, and carries the bottom
                ' borders that row three skipped. For example, MINAB 0 with MOUAB 500 takes this
                ' path, and RowTrn advances by 4 over the whole block.
                Range2 = "C" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = " + " & MOURB & COUAB
                'DG
                Range1 = "D" & RowTrn
                Range2 = "G" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = " - " & MINRB & CINAB
                'HJ
                Range1 = "H" & RowTrn
                Range2 = "J" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Value = "此單應付金額:"
                'KL
                Range1 = "K" & RowTrn
                Range2 = "L" & RowTrn
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                oXL.Range(Range1).RowHeight = LINH
                oXL.Range(Range1).Text = CBEPAY

                ' Only this optional fourth row adds the extra LINH, keeping PAGEREST in step with
                ' the rows actually written.
                PAGEREST = PAGEREST - LINH
            End If
        End If

        ' One row shows the net invoice total in merged A–C, the taxable amount in D–F and the
        ' batch payable with an "NT$" prefix in G–L. A blank row merged across A–L follows it.
        If MTIT = "3" Then
            RowTrn = RowTrn + 1
            'AC
            Range1 = "A" & RowTrn
            Range2 = "C" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' The bottom edges of this row use the same style as the outer frame rather than the
            ' continuous line used under the summary block.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = "發票總淨額" & CTNETA
            'DF
            Range1 = "D" & RowTrn
            Range2 = "F" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = "  應  稅" & CTXAMT
            'GL
            Range1 = "G" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = " 此批應付款總額 ... " & "NT$" & CTBEPAY

            ' Both rows of this block are deducted, the second one before the blank row is
            ' formatted, so the block costs 2 × LINH; with LINH at 18 that is 36.
            PAGEREST = PAGEREST - LINH

            ' The closing row carries no value. Merging A–L and giving it a bottom border draws
            ' the table's final line below the batch total.
            RowTrn = RowTrn + 1

            PAGEREST = PAGEREST - LINH

            'AL
            Range1 = "A" & RowTrn
            Range2 = "L" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        End If
    End Sub

End Class
