' Writes a fixed five-row block into the Excel sheet held in oXL, starting at row RowTrn, with
' each row split into a merged C–J cell and a merged K–W cell in the same font at size 10. The
' first row carries Text840's text and an address label, the second carries Text841's text and an
' empty right cell, the third carries checkbox-style text and a telephone label, and the last two
' rows carry sign-off captions. Borders frame the first three rows, with a continuous divider at
' the J/K seam. RowTrn and PAGEREST are shared fields advanced after each of the first four rows,
' so oXL, g, RowTrn and LINH must be set before this is called.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    Public Sub InsDataPToExcel21()
        ' XFont is rebuilt here only to measure the sample text for the row heights; the cells
        ' themselves get their font through Font.Name and Font.Size below.
        XFont = New System.Drawing.Font("標楷體", 10)
        ' Ranges are built from a column letter plus the current row number, so with RowTrn = 40
        ' the left block is C40:J40 and the right block is K40:W40.
        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
        ' Merging comes before the value is written, so the text lands in the upper-left cell C,
        ' which is the one the merged area keeps and shows.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        ' Left block edges are open at top and bottom, with style 9 on the outer left edge and a
        ' continuous line on the right, which becomes the divider next to column K.
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        ' Row height is the measured height of the sample string in XFont plus a fixed margin of
        ' about 1.019. Setting it through one cell changes the whole sheet row, so the same call
        ' in the right block only repeats the same value.
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' Text840 is copied as it is; an empty text box leaves the merged cell blank but still
        ' framed.
        oXL.Range(Range1).Value = Text840.Text

        Range1 = "K" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        ' This mirrors the left block, with a continuous left edge at the seam and style 9 on the
        ' outer right edge at column W.
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "地  址 Address:"
        ' Each finished row moves RowTrn down one and takes (20 + LINH) / 19.627 from PAGEREST.
        ' With LINH = 0 that is about 1.019 per row, so the four advancing rows take about 4.076
        ' in total.
        RowTrn = RowTrn + 1 : PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = Text841.Text

        Range1 = "K" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' The right cell of the second row is written empty, so the merged area still exists and
        ' carries the side lines of the frame.
        oXL.Range(Range1).Value = ""
        RowTrn = RowTrn + 1 : PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlContinuous
        ' The third row closes the framed block by adding style 9 to the bottom edge of both
        ' halves, while the side edges keep the same pattern as the rows above.
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "[  ] 請速出單     [  ] 請先掛保"

        Range1 = "K" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlContinuous
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "電話號碼 Telephone No."
        RowTrn = RowTrn + 1 : PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        ' The fourth row has only a style-9 top edge and no side lines, so it sits outside the
        ' frame as a caption line.
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "覆核              校對              承辦人"

        Range1 = "K" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "初    核              經手人"
        RowTrn = RowTrn + 1 : PAGEREST = PAGEREST - ((20 + LINH) / 19.627)

        Range1 = "C" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        ' The fifth row clears all four edges of both halves, leaving its captions without lines.
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        oXL.Range(Range1).Value = "簽單"

        Range1 = "K" & RowTrn : Range2 = "W" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "標楷體" : oXL.Range(Range1).Font.Size = 10 : oXL.Range(Range1).Font.Bold = False : oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1, Range2).Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        oXL.Range(Range1).RowHeight = 1.0190044326692822 + g.MeasureString("保單", XFont).Height
        ' After this row, RowTrn is not advanced and PAGEREST is not reduced, so RowTrn still
        ' points at this row when the method returns.
        oXL.Range(Range1).Value = "接受要保"

    End Sub

End Class
