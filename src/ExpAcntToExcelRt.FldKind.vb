' Lays out one part of a payable statement in an Excel worksheet through the shared `oXL` object,
' choosing the part by the mode string `MTIT`. Mode "1" writes one detail row from the current
' `Rs4` record. Mode "1-0" writes a one-line summary. Mode "2" writes a three- or four-row block
' of totals, and mode "3" writes a batch grand-total row followed by a closing bordered row. Every
' mode first advances the shared row cursor `RowTrn`, then writes at that row, so `RowTrn` always
' holds the last row written. Each row also lowers `PAGEREST` by `LINH`, which lets callers track
' the page space left.
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its results all go to the worksheet and form fields. `FLD1`–`FLD12` are staged first and
    ''' then copied into columns A–L. `MTIT` is compared against four distinct strings in separate
    ''' If blocks, so at most one block runs per call. Any other value writes nothing and leaves
    ''' `RowTrn` and `PAGEREST` unchanged.
    ''' </summary>
    Public Sub FldKind()
        ' Mode "1": the caller must have `Rs4` positioned on the record to print, because every
        ' field below reads its current row directly.
        If (Me.MTIT = "1") Then
            ' Only a call made while `Rect` equals 2 gets the "NT$" labels in columns G and I.
            ' That call also bumps `Rect` to 3, so later rows take the otherwise identical Else
            ' branch with blank labels unless `Rect` is 2 again.
            If (Me.Rect = 2) Then
                Me.FLD1 = Me.MSNM
                Me.FLD2 = Me.PKPI
                ' The sequence column comes from `CSREC` for case type "RT" and from `SRCN`
                ' otherwise. "###0" plus a period turns 12 into "12.".
                If CaseType = "RT" Then
                    Me.FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") & "."
                Else
                    Me.FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") & "."
                End If
                ' The trimmed `Text5(6)` box picks the number column shown in column D. "2"
                ' selects `OURNBR`, "3" selects `PINBR` and "4" selects `FCTYNBR`.
                If (Trim(Text5(6).Text) = "2") Then Me.FLD4 = Rs4.Fields("OURNBR").Value
                If (Trim(Text5(6).Text) = "3") Then Me.FLD4 = Rs4.Fields("PINBR").Value
                If (Trim(Text5(6).Text) = "4") Then Me.FLD4 = Rs4.Fields("FCTYNBR").Value
                ' Any other entry, including a blank box, falls back to `NBR`, so `FLD4` is always
                ' set.
                If (Trim(Text5(6).Text) <> "2") And (Trim(Text5(6).Text) <> "3") And (Trim(Text5(6).Text) <> "4") Then
                    Me.FLD4 = Rs4.Fields("NBR").Value
                End If
                ' For "RT" records, the printed quantity is adjusted by stock movements whenever
                ' `PSTKQ` or `STK` is positive. The three ElseIf arms differ only in the note
                ' written to `FLD12`.
                If CaseType = "RT" Then
                    ' With both movements positive, the quantity is `PSHQTY` + `PSTKQ` − `STK`.
                    ' For example, `PSHQTY` 10, `PSTKQ` 5 and `STK` 3 give 12.
                    If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value
                        ' Cost is first rounded to three decimals through `Format` and `CDbl`,
                        ' then multiplied by the adjusted quantity. For example, a cost of 2.5 and
                        ' a quantity of 12 give 30, shown as "30.0" in column J.
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        ' The note lists stock-in, stock-out and the base quantity. With the
                        ' numbers above it reads "入5 出3 IN10".
                        Me.FLD12 = "入" & Format(Rs4.Fields("PSTKQ").Value, "######") & " 出" & Format(Rs4.Fields("STK").Value, "######") & " IN" & Format(Rs4.Fields("PSHQTY").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = "入庫" & Format(Rs4.Fields("PSTKQ").Value, "######") & " IN" & Format(Rs4.Fields("PSHQTY").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = "出庫" & Format(Rs4.Fields("STK").Value, "######") & " IN" & Format(Rs4.Fields("PSHQTY").Value, "######")
                    Else
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value
                        ' Unlike the adjusted arms, this multiplies the unrounded cost and rounds
                        ' the product to one decimal. The result is then passed through the
                        ' display format again for column J.
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = ""
                    End If
                Else
                    ' Records that are not "RT" are never adjusted for stock. Column J is cost ×
                    ' `PSHQTY`, and the note column carries `MoreRec` formatted with "####".
                    Me.FLD5 = Rs4.Fields("PSHQTY").Value
                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                    Me.FLD10 = Format(NISAM, "###,###,##0.0")
                    FLD11 = ""
                    Me.FLD12 = Format(MoreRec, "####")
                End If
                ' Unit, currency labels and unit cost are set after the quantity logic. The cost
                ' is always shown with exactly three decimals, for example "2.500".
                Me.FLD6 = Rs4.Fields("UNIT").Value
                Me.FLD7 = "NT$"
                Me.FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                Me.FLD9 = "NT$"
                ' This increment is what makes the "NT$" labels appear on one row only.
                Me.Rect = Me.Rect + 1
            Else
                Me.FLD1 = Me.MSNM
                Me.FLD2 = Me.PKPI
                If CaseType = "RT" Then
                    Me.FLD3 = Format(Rs4.Fields("CSREC").Value, "###0") & "."
                Else
                    Me.FLD3 = Format(Rs4.Fields("SRCN").Value, "###0") & "."
                End If
                If (Trim(Text5(6).Text) = "2") Then Me.FLD4 = Rs4.Fields("OURNBR").Value
                If (Trim(Text5(6).Text) = "3") Then Me.FLD4 = Rs4.Fields("PINBR").Value
                If (Trim(Text5(6).Text) = "4") Then Me.FLD4 = Rs4.Fields("FCTYNBR").Value
                If (Trim(Text5(6).Text) <> "2") And (Trim(Text5(6).Text) <> "3") And (Trim(Text5(6).Text) <> "4") Then
                    Me.FLD4 = Rs4.Fields("NBR").Value
                End If
                If CaseType = "RT" Then
                    If Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value > 0 Then
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = "入" & Format(Rs4.Fields("PSTKQ").Value, "######") & " 出" & Format(Rs4.Fields("STK").Value, "######") & " IN" & Format(Rs4.Fields("PSHQTY").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value > 0 And Rs4.Fields("STK").Value = 0 Then
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = "入庫" & Format(Rs4.Fields("PSTKQ").Value, "######") & " IN" & Format(Rs4.Fields("PSHQTY").Value, "######")
                    ElseIf Rs4.Fields("PSTKQ").Value = 0 And Rs4.Fields("STK").Value > 0 Then
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value
                        NISAM = CDbl(Format(Rs4.Fields("CST").Value, "#####0.000")) * (Rs4.Fields("PSHQTY").Value + Rs4.Fields("PSTKQ").Value - Rs4.Fields("STK").Value)
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = "出庫" & Format(Rs4.Fields("STK").Value, "######") & " IN" & Format(Rs4.Fields("PSHQTY").Value, "######")
                    Else
                        Me.FLD5 = Rs4.Fields("PSHQTY").Value
                        NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                        Me.FLD10 = Format(NISAM, "###,###,##0.0")
                        FLD11 = ""
                        Me.FLD12 = ""
                    End If
                Else
                    Me.FLD5 = Rs4.Fields("PSHQTY").Value
                    NISAM = Format(Rs4.Fields("CST").Value * Rs4.Fields("PSHQTY").Value, "#######0.0")
                    Me.FLD10 = Format(NISAM, "###,###,##0.0")
                    FLD11 = ""
                    Me.FLD12 = Format(MoreRec, "####")
                End If
                Me.FLD6 = Rs4.Fields("UNIT").Value
                Me.FLD7 = ""
                Me.FLD8 = Format(Rs4.Fields("CST").Value, "#####0.000")
                Me.FLD9 = ""
            End If
            ' The cursor is advanced before writing, so the first call writes to the row after the
            ' one `RowTrn` held on entry.
            Me.RowTrn = Me.RowTrn + 1
            ' `RANGE1` is reused for every cell address, built from a column letter and the
            ' current row.
            RANGE1 = "A" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            ' Column A uses the 標楷體 typeface while columns B–L use TIMES NEW ROMAN, so text in the
            ' first column is set in that CJK font.
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            ' Column A is the only cell that also gets a left edge, with line style 9. The
            ' remaining cells get right edges with line style 3, forming the row's inner grid.
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            ' This style-9 left edge on column A pairs with the style-9 right edge on column L at
            ' the end of every row type.
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD1
            RANGE1 = "B" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD2
            RANGE1 = "C" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' `FLD3` already carries its trailing period, so the cell holds text such as "12."
            ' rather than a number.
            oXL.Range(RANGE1).Value = Me.FLD3
            RANGE1 = "D" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD4
            RANGE1 = "E" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' Quantity is written as a value, so Excel stores the raw number rather than formatted
            ' text.
            oXL.Range(RANGE1).Value = Me.FLD5
            RANGE1 = "F" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' Columns F, G, H and J are assigned through `.Text` with the preformatted strings,
            ' while the other columns use `.Value`.
            oXL.Range(RANGE1).Text = Me.FLD6
            RANGE1 = "G" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Text = Me.FLD7
            RANGE1 = "H" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Text = Me.FLD8
            RANGE1 = "I" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD9
            RANGE1 = "J" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Text = Me.FLD10
            ' For "RT", K and L are merged into one red cell that holds the stock-movement note.
            ' Otherwise K gets the always-empty `FLD11` and L gets `FLD12`.
            If CaseType = "RT" Then
                RANGE1 = "K" & CStr(RowTrn)
                RANGE2 = "L" & CStr(RowTrn)
                ' Merging happens before formatting, so the settings applied to K then govern the
                ' whole merged cell.
                oXL.Range(RANGE1, RANGE2).Merge()
                oXL.Range(RANGE1, RANGE2).Font.Color = System.Drawing.Color.Red
                oXL.Range(RANGE1).HorizontalAlignment = 2
                oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).Font.Bold = False
                oXL.Range(RANGE1).VerticalAlignment = 3
                ' The row's outer right edge sits on L, which is the last cell of the merge, and
                ' uses line style 9 like the left edge on A.
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE1).Text = Me.FLD12
            Else
                ' For non-"RT" cases, K and L stay separate cells. L still receives the style-9
                ' outer right edge.
                RANGE1 = "K" & CStr(RowTrn)
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).Font.Bold = False
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE1).Text = Me.FLD11
                RANGE1 = "L" & CStr(RowTrn)
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).Font.Bold = False
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE1).Text = Me.FLD12
            End If
            ' Each detail row consumes one line height from the remaining page space.
            Me.PAGEREST = Me.PAGEREST - Me.LINH
        End If
        If (Me.MTIT = "1-0") Then
            Me.FLD1 = Me.MSNM
            ' `ExpTableStru.PKNO` replaces `PKPI` here, and nothing is read from `Rs4`, so this
            ' mode does not need a current record.
            Me.FLD2 = ExpTableStru.PKNO
            Me.FLD3 = ""
            Me.FLD4 = ""
            Me.FLD5 = ""
            Me.FLD6 = ""
            Me.FLD7 = ""
            Me.FLD8 = ""
            Me.FLD9 = "NT$"
            Me.FLD10 = Me.CSAMT
            Me.FLD11 = ""
            Me.FLD12 = ""
            ' Cell formatting repeats the detail row's layout, so a summary row lines up under the
            ' detail rows.
            Me.RowTrn = Me.RowTrn + 1
            RANGE1 = "A" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD1
            RANGE1 = "B" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD2
            RANGE1 = "C" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD3
            RANGE1 = "D" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD4
            RANGE1 = "E" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD5
            RANGE1 = "F" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD6
            RANGE1 = "G" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD7
            RANGE1 = "H" & CStr(RowTrn)
            ' Column H is aligned with code 2 here, while the detail rows use 4 for the same
            ' column.
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD8
            RANGE1 = "I" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD9
            RANGE1 = "J" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' `CSAMT` is written through `.Text` like the detail amount. It appears exactly as the
            ' caller formatted it.
            oXL.Range(RANGE1).Text = Me.FLD10
            RANGE1 = "K" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD11
            RANGE1 = "L" & CStr(RowTrn)
            oXL.Range(RANGE1).HorizontalAlignment = 2
            oXL.Range(RANGE1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = Me.FLD12
            ' One line height per summary row.
            Me.PAGEREST = Me.PAGEREST - Me.LINH
        End If
        ' Mode "2": a totals block where each row is split into the merged groups A:C, D:G, H:J
        ' and K:L. Labels are joined directly to preformatted amounts with no separator.
        If (Me.MTIT = "2") Then
            ' Row 1 holds shipment amount, discount with its percentage, and the invoice reference
            ' from `MUNIB`. K:L is merged and bordered but left empty.
            Me.RowTrn = Me.RowTrn + 1
            RANGE1 = "A" & CStr(RowTrn)
            RANGE2 = "C" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            ' Group separators use line style 1 on the right edge of C, G and J. Only the A and L
            ' edges use style 9.
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' The label 出貨金額 (shipment amount) is followed by `CSAMT` with no space, so the
            ' caller's format decides the spacing.
            oXL.Range(RANGE1).Value = "出貨金額" & Me.CSAMT
            RANGE1 = "D" & CStr(RowTrn)
            RANGE2 = "G" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' For example, `CDCNT` "5" and `CSDNTAM` "100" produce " - 折扣[5%]100".
            oXL.Range(RANGE1).Value = " - 折扣[" & Me.CDCNT & "%]" & Me.CSDNTAM
            RANGE1 = "H" & CStr(RowTrn)
            RANGE2 = "J" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = "發票: " & Me.MUNIB
            RANGE1 = "K" & CStr(RowTrn)
            RANGE2 = "L" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' Every row in the block charges `LINH` separately, so the block costs 3 or 4 line
            ' heights in total.
            Me.PAGEREST = Me.PAGEREST - Me.LINH
            ' Row 2 holds the tax line, the paid-for-goods line and, optionally, the prepayment
            ' balance.
            Me.RowTrn = Me.RowTrn + 1
            RANGE1 = "A" & CStr(RowTrn)
            RANGE2 = "C" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' The taxable line is built from `CTXPT` and `CTAXA`, for example " + 應稅[5%]50".
            oXL.Range(RANGE1).Value = " + 應稅[" & Me.CTXPT & "%]" & Me.CTAXA
            RANGE1 = "D" & CStr(RowTrn)
            RANGE2 = "G" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' The paid-for-goods amount `CPPAYA` is shown with a leading minus label.
            oXL.Range(RANGE1).Value = " - 已付貨款" & Me.CPPAYA
            RANGE1 = "H" & CStr(RowTrn)
            RANGE2 = "J" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            ' When `NAVRS` is zero or negative, H:J is merged and bordered but neither formatted
            ' nor filled. The prepayment balance `CAVRS` appears only for a positive `NAVRS`.
            If Me.NAVRS > 0 Then
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).Font.Bold = False
                oXL.Range(RANGE1).VerticalAlignment = 3
            End If
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).RowHeight = Me.LINH
            If Me.NAVRS > 0 Then oXL.Range(RANGE1).Value = " 預付款餘額" & Me.CAVRS
            RANGE1 = "K" & CStr(RowTrn)
            RANGE2 = "L" & CStr(RowTrn)
            ' K:L on this row is a bordered blank cell that keeps the outer frame continuous.
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            Me.PAGEREST = Me.PAGEREST - Me.LINH
            ' Row 3 holds the first additional charge and deduction pair, `MOURA`/`COUAA` and
            ' `MINRA`/`CINAA`.
            Me.RowTrn = Me.RowTrn + 1
            RANGE1 = "A" & CStr(RowTrn)
            RANGE2 = "C" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' When `MINAB` and `MOUAB` are both zero, no fourth row follows, so this row gets the
            ' bottom rule that closes the block.
            If Me.MINAB = 0 And Me.MOUAB = 0 Then
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' `MOURA` acts as the label and `COUAA` as its amount, concatenated after " + ".
            oXL.Range(RANGE1).Value = " + " & Me.MOURA & Me.COUAA
            RANGE1 = "D" & CStr(RowTrn)
            RANGE2 = "G" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            If Me.MINAB = 0 And Me.MOUAB = 0 Then
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
            End If
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = " - " & Me.MINRA & Me.CINAA
            RANGE1 = "H" & CStr(RowTrn)
            RANGE2 = "J" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            ' The payable label 此單應付金額 and the amount `CBEPAY` go on this row only when it is the
            ' last one. Otherwise H:J and K:L get just height and right borders.
            If Me.MINAB = 0 And Me.MOUAB = 0 Then
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE1).Value = "此單應付金額:"
            Else
                ' Leaving H:J empty here defers the payable line to the fourth row written below.
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
            End If
            RANGE1 = "K" & CStr(RowTrn)
            RANGE2 = "L" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            ' K:L mirrors the H:J decision, so the label and the amount always appear on the same
            ' row.
            If Me.MINAB = 0 And Me.MOUAB = 0 Then
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).Font.Bold = False
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(RANGE1).RowHeight = Me.LINH
                ' `CBEPAY` is assigned through `.Text`, like the other preformatted amounts.
                oXL.Range(RANGE1).Text = CBEPAY
            Else
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
            End If
            Me.PAGEREST = Me.PAGEREST - Me.LINH
            ' A nonzero `MINAB` or `MOUAB` adds row 4 with the second charge and deduction pair
            ' and the payable amount. All of its groups carry the closing bottom rule.
            If Me.MINAB <> 0 Or Me.MOUAB <> 0 Then
                Me.RowTrn = Me.RowTrn + 1
                RANGE1 = "A" & CStr(RowTrn)
                RANGE2 = "C" & CStr(RowTrn)
                oXL.Range(RANGE1, RANGE2).Merge()
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(RANGE1).RowHeight = Me.LINH
                ' Row 4 mirrors row 3 with the "B" variants: `MOURB`/`COUAB` after " + " and
                ' `MINRB`/`CINAB` after " - ".
                oXL.Range(RANGE1).Value = " + " & Me.MOURB & Me.COUAB
                RANGE1 = "D" & CStr(RowTrn)
                RANGE2 = "G" & CStr(RowTrn)
                oXL.Range(RANGE1, RANGE2).Merge()
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE1).Value = " - " & Me.MINRB & Me.CINAB
                RANGE1 = "H" & CStr(RowTrn)
                RANGE2 = "J" & CStr(RowTrn)
                oXL.Range(RANGE1, RANGE2).Merge()
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 1
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(RANGE1).RowHeight = Me.LINH
                ' This is the same payable label as in the three-row case, so `CBEPAY` is printed
                ' exactly once per block.
                oXL.Range(RANGE1).Value = "此單應付金額:"
                RANGE1 = "K" & CStr(RowTrn)
                RANGE2 = "L" & CStr(RowTrn)
                oXL.Range(RANGE1, RANGE2).Merge()
                oXL.Range(RANGE1).HorizontalAlignment = 4
                oXL.Range(RANGE1).Font.Name = "標楷體"
                oXL.Range(RANGE1).Font.Size = Me.FONTSZ
                oXL.Range(RANGE1).Font.Bold = False
                oXL.Range(RANGE1).VerticalAlignment = 3
                oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
                oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                oXL.Range(RANGE1).RowHeight = Me.LINH
                oXL.Range(RANGE1).Text = CBEPAY
                ' The fourth row's line height is charged only when the row is actually written.
                Me.PAGEREST = Me.PAGEREST - Me.LINH
            End If
        End If
        ' Mode "3": the batch footer. One row holds the net invoice total `CTNETA`, the tax
        ' `CTXAMT`, and the batch payable `CTBEPAY` across the merged H:L group.
        If (Me.MTIT = "3") Then
            Me.RowTrn = Me.RowTrn + 1
            RANGE1 = "A" & CStr(RowTrn)
            RANGE2 = "C" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            ' The A:C and D:G groups here use alignment code 3 instead of 4, and they have no
            ' right separators, unlike the mode "2" rows.
            oXL.Range(RANGE1).HorizontalAlignment = 3
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
            ' The bottom edges in this row use line style 9, the same style as the outer left and
            ' right edges.
            oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = "發票總淨額" & Me.CTNETA
            RANGE1 = "D" & CStr(RowTrn)
            RANGE2 = "G" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 3
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1).Value = "  應  稅" & Me.CTXAMT
            RANGE1 = "H" & CStr(RowTrn)
            ' H:L is merged as one cell, so the batch payable text spans five columns. It closes
            ' with the style-9 outer right edge on L.
            RANGE2 = "L" & CStr(RowTrn)
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).HorizontalAlignment = 4
            oXL.Range(RANGE1).Font.Name = "標楷體"
            oXL.Range(RANGE1).Font.Size = Me.FONTSZ
            oXL.Range(RANGE1).Font.Bold = False
            oXL.Range(RANGE1).VerticalAlignment = 3
            oXL.Range(RANGE2).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(RANGE1).RowHeight = Me.LINH
            ' `CTBEPAY` is appended after the literal " ... NT$" with no space, so the caller
            ' supplies any spacing or thousands separators.
            oXL.Range(RANGE1).Value = " 此批應付款總額 ... NT$" & Me.CTBEPAY
            Me.PAGEREST = Me.PAGEREST - Me.LINH
            ' A second row follows. Its line height is charged before it is laid out, so mode "3"
            ' always costs two `LINH`.
            Me.RowTrn = Me.RowTrn + 1
            Me.PAGEREST = Me.PAGEREST - Me.LINH
            RANGE1 = "A" & CStr(RowTrn)
            RANGE2 = "L" & CStr(RowTrn)
            ' A:L is merged into one empty cell whose only job is a style-9 bottom edge under the
            ' whole batch.
            oXL.Range(RANGE1, RANGE2).Merge()
            oXL.Range(RANGE1).RowHeight = Me.LINH
            oXL.Range(RANGE1, RANGE2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        End If
    End Sub
End Class
