Partial Public Class ExpOrigin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes note lines Text836 to Text854 into rows below RowTrn, one row per line, with column A
    ''' and the merged B:E forming a bordered box. Text836 to Text842 always get a row, even when
    ''' blank. Text843 to Text854 get a row only when they hold more than spaces. The order of the
    ''' blocks fixes the order of the rows on the sheet. On return, RowTrn is the last row written
    ''' and PAGEREST has been reduced once per row.
    ''' </summary>
    Sub SoDataptoExcel36to54()
        XFont = New Font("標楷體", 11)
        ' RowTrn is raised before the address is built, so each row lands just below the last one
        ' written. It is never reset here, so the starting row comes from the caller.
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        ' Border index 7 is the left edge and line style 1 is a continuous line. Together with the
        ' right edge drawn on B:E, this gives the box its two sides.
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        ' Clears column A so anything left in that cell from an earlier fill does not show beside
        ' the note.
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        ' The note spans B to E so one line of text has the full box width.
        oXL.Range(Range1, Range2).Merge()
        ' An alignment of 1 is general alignment, so the cell uses its default placement for the
        ' value type.
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' Border index 10 is the right edge of B:E, which closes the right side of the box on this
        ' row.
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        ' This works out to the measured height plus 70/19.627, which is about 3.57 added to one
        ' line of text. For example, a measured height of 17 gives a row height of about 20.57.
        ' Only a single character is measured, so the row always fits one line, whatever the
        ' length of the note.
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text836.Text
        ' LINH is read here but never set in this method. The deduction does not use the height
        ' measured above. For example, with LINH at 330, each row takes (330 + 70) / 19.627, about
        ' 20.38, off PAGEREST. Every written row deducts the same amount, including rows that hold
        ' a blank note.
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text837.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text838.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text839.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text840.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text841.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        XFont = New Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
        oXL.Range(Range1).Value = ""
        XFont = New Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 1
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
        oXL.Range(Range1).Value = Text842.Text
        PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        '--
        If Trim(Text843.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text843.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text844.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text844.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text845.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text845.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text846.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text846.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text847.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text847.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text848.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text848.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text849.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text849.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text850.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text850.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text851.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text851.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text852.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text852.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text853.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "A" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text853.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
        '--
        If Trim(Text854.Text) <> "" Then
            XFont = New Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 : Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 1
            ' The bottom edge on column A closes the box under the left cell of the final row.
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
            oXL.Range(Range1).Value = ""
            XFont = New Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn : Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 1
            ' The bottom edge across B:E finishes the bottom line of the box, in step with the
            ' edge drawn on column A just above.
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627 '基本行高
            oXL.Range(Range1).Value = Text854.Text
            PAGEREST = PAGEREST - ((LINH + 70) / 19.627)
        End If
    End Sub

End Class
