' Writes one catalog record from the recordset Rs1 into the Excel sheet as a block of rows
' spanning columns A to C, starting on the row after RowTrn. The first row holds the chosen item
' number in column A, the first description line as a cell comment on column B, and, when
' HPLINKADD is not blank, a hyperlink in column C. Each further row up to TtlLin holds the next
' description line as a comment on column B. Rs1, oXL, oSheet, FONTSZ, TtlLin, RowTrn and PAGEREST
' are shared with the rest of the form, so the caller must open the workbook and position Rs1 on a
' record before calling. On return RowTrn points at the last row written and PAGEREST has been
' reduced by 20 for each row.
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number of rows used depends on TtlLin: one when it is 1 or less, TtlLin when it is 2 to
    ''' 10, and ten when it is larger, because the loop below has branches only for j = 2 to 10. For
    ''' example, RowTrn = 14 and TtlLin = 3 fill rows 15, 16 and 17, leave RowTrn at 17 and take 60
    ''' from PAGEREST.
    ''' </summary>
    Sub CatalogFldExcel()
        ' LINH is the row height given to every row of the block. It is also the amount taken from
        ' PAGEREST for each row after the first.
        LINH = 20
        LinhTwip = 392.54
        ' The OptNbr options are tested in order and the first checked one wins. FLD2 is the
        ' number shown in column A and FLD3 is a second number paired with it. OptNbr10 blanks
        ' both, OptNbr1 to 3 give one number, and OptNbr4 to 9 give a pair drawn from PINBR, NBR,
        ' OURNBR and FCTYNBR.
        If OptNbr10.Checked Then
            FLD2 = ""
            FLD3 = ""
        ElseIf OptNbr1.Checked Then
            ' Field values come from whatever record Rs1 is currently on; this method does not
            ' move the recordset.
            FLD2 = Rs1.Fields("NBR").Value
            FLD3 = ""
        ElseIf OptNbr2.Checked Then
            FLD2 = Rs1.Fields("OURNBR").Value
            FLD3 = ""
        ElseIf OptNbr3.Checked Then
            FLD2 = Rs1.Fields("FCTYNBR").Value
            FLD3 = ""
        ElseIf OptNbr4.Checked Then
            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = Rs1.Fields("NBR").Value
        ElseIf OptNbr5.Checked Then
            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = Rs1.Fields("OURNBR").Value
        ElseIf OptNbr6.Checked Then
            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = Rs1.Fields("FCTYNBR").Value
        ElseIf OptNbr7.Checked Then
            FLD2 = Rs1.Fields("NBR").Value
            FLD3 = Rs1.Fields("OURNBR").Value
        ElseIf OptNbr8.Checked Then
            FLD2 = Rs1.Fields("NBR").Value
            FLD3 = Rs1.Fields("FCTYNBR").Value
        ElseIf OptNbr9.Checked Then
            FLD2 = Rs1.Fields("OURNBR").Value
            FLD3 = Rs1.Fields("FCTYNBR").Value
        Else
            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = ""
        End If
        ' RowTrn holds the last row already used, so it is advanced before anything is written.
        ' The new value is the first row of this record's block.
        RowTrn = RowTrn + 1

        ' Row-wide settings for A:C are applied first so the per-cell settings below can override
        ' them, as column C does with its own alignment and row height.
        oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
        ' J is the counter for the loop over extra description lines. Visual Basic names are
        ' case-insensitive, so the j in the For statement is this variable, just as Range1 and
        ' RANGE1 are one variable.
        Dim J As Object
        ' Column A is the number cell. It gets a continuous right and top edge and a separate
        ' left-edge style.
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The left edge of column A uses style 9 rather than the continuous style given to the
        ' other edges; every row of the block repeats this.
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).RowHeight = LINH
        ' Column A shows FLD2. FLD3 is not placed in any cell by this method.
        oXL.Range(RANGE1).Value = FLD2
        ' Column B holds no value. The description line is stored in a cell comment instead.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).RowHeight = LINH
        ' AddComment fails on a cell that already has a comment, so a comment is created only when
        ' one is missing. Running over the same row again then just replaces the comment text.
        If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
        ' OptWord1 selects the DES description fields; otherwise the DESP fields are used. The
        ' same choice is made for every line in the loop, so the chosen set must have a numbered
        ' field for each line up to TtlLin.
        If OptWord1.Checked Then
            oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES1").Value)
        Else
            oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP1").Value)
        End If
        ' Column C of the first row is the link cell. It gets a fill colour, top vertical
        ' alignment and all four edges, so it is boxed on its own.
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 1
        ' The fill is set only on this first-row cell; the continuation rows below leave column C
        ' unfilled.
        oXL.Range(RANGE1).Interior.ColorIndex = 20
        oXL.Range(RANGE1).VerticalAlignment = Excel.XlVAlign.xlVAlignTop
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlContinuous
        ' This height is fixed at 20, the same value as LINH, so the first row matches the others.
        oXL.Range(RANGE1).RowHeight = 20
        ' Trim makes an address made only of spaces count as blank, so no link is created for it.
        If Trim(Rs1.Fields("HPLINKADD").Value) <> "" Then
            ' R2 is the same cell as Range1, column C of the current row. It is taken as a Cells
            ' object so it can serve as the hyperlink anchor.
            R2 = oSheet.Cells(RowTrn, 3)
            ' The arguments are anchor, address, sub-address, screen tip and display text. The
            ' trimmed HPLINKADD is used both as the address and as the tip.
            oSheet.Hyperlinks.Add(R2, Trim(Rs1.Fields("HPLINKADD").Value), "DEFAULT.ASPX", Trim(Rs1.Fields("HPLINKADD").Value), "Click here watch Video")
            R2.Font.Bold = True
            R2.Font.Size = 12
            R2.Font.Name = "TIMES NEW ROMAN"
            R2.Font.Italic = True
            ' Setting the value after Hyperlinks.Add replaces the display text passed to it. The
            ' cell shows this text while the link still points at HPLINKADD.
            R2.Value = "Click here See More ..."
        Else
            ' Without a link the cell is blanked, which clears anything left from earlier use of
            ' the row.
            oXL.Range(RANGE1).Value = ""
        End If
        ' This takes the first row off the remaining page space. Each later row takes LINH, which
        ' is also 20 here.
        PAGEREST = PAGEREST - 20
        ' A record with TtlLin of 1, 0 or less gets only the first row.
        If (TtlLin > 1) Then
            ' Each pass adds one row. The If blocks for j = 2 to 10 are near-identical and differ
            ' only in the description field number and in the closing border. A j above 10 matches
            ' no block, so no row is added for it.
            For j = 2 To TtlLin
                ' j = 2 writes the second description line. Column A stays empty, so the number in
                ' the first row stands for the whole block.
                If j = 2 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    ' The bottom edge closes the block, so it is drawn only when this row is the
                    ' last one, that is, when TtlLin equals j.
                    If TtlLin = 2 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    ' Column A is set to empty so text left from earlier use of the row does not
                    ' show under the number.
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    If TtlLin = 2 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    ' The comment is created only when missing, as on the first row.
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES2").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP2").Value)
                    End If
                    ' Column C of a continuation row gets only side edges, with no value or fill,
                    ' so the link cell of the first row is not repeated.
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    ' PAGEREST drops by one row height for each row written. This gives the caller
                    ' the space left on the page.
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 3 follows the same pattern, using DES3 or DESP3 and drawing the bottom edge
                ' when TtlLin is 3.
                If j = 3 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    If TtlLin = 3 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    If TtlLin = 3 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES3").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP3").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 4 follows the same pattern, using DES4 or DESP4 and drawing the bottom edge
                ' when TtlLin is 4.
                If j = 4 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    If TtlLin = 4 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    If TtlLin = 4 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES4").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP4").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 5 follows the same pattern, using DES5 or DESP5 and drawing the bottom edge
                ' when TtlLin is 5.
                If j = 5 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    If TtlLin = 5 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    If TtlLin = 5 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES5").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP5").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 6 is the last branch that draws a bottom edge, which it does when TtlLin is
                ' 6.
                If j = 6 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    If TtlLin = 6 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    If TtlLin = 6 Then
                        oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
                    End If
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES6").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP6").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' From j = 7 on, columns A and B get no bottom edge whatever TtlLin is, and column
                ' C gets only its right edge.
                If j = 7 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES7").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP7").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 8 writes the eighth description line from DES8 or DESP8.
                If j = 8 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES8").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP8").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 9 writes the ninth description line from DES9 or DESP9.
                If j = 9 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES9").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP9").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    PAGEREST = PAGEREST - LINH
                End If
                ' j = 10 is the highest line count the loop handles, taken from DES10 or DESP10.
                If j = 10 Then
                    RowTrn = RowTrn + 1
                    oXL.Range("A" & RowTrn, "C" & RowTrn).RowHeight = LINH
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range("A" & RowTrn, "C" & RowTrn).Font.Size = FONTSZ
                    oXL.Range("A" & RowTrn, "C" & RowTrn).VerticalAlignment = 3
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
                    oXL.Range(RANGE1).RowHeight = LINH
                    oXL.Range(RANGE1).Value = ""
                    Range1 = "B" & RowTrn
                    oXL.Range(Range1).HorizontalAlignment = 1
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
                    oXL.Range(RANGE1).RowHeight = LINH
                    If oXL.Range(Range1).Comment Is Nothing Then oXL.Range(Range1).AddComment()
                    If OptWord1.Checked Then
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DES10").Value)
                    Else
                        oXL.Range(Range1).Comment.Text(Text:=Rs1.Fields("DESP10").Value)
                    End If
                    Range1 = "C" & RowTrn
                    oXL.Range(RANGE1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
                    ' After this row, a ten-line record has taken 200 from PAGEREST in all, 20 for
                    ' each of its ten rows.
                    PAGEREST = PAGEREST - LINH
                End If
            Next
        End If
    End Sub
End Class
