#Region "Imports statements"

Imports Microsoft.Office.Interop
Imports ADODB
#End Region

Partial Public Class OldOrigin
    Inherits System.Windows.Forms.Form

#Region "SUB EXCEL"
    ''' <summary>
    ''' Writes Text8(36) through Text8(54) as one framed block, one sheet row each, starting at the
    ''' row after RowTrn and leaving RowTrn on the last row written. The first seven lines are
    ''' always written, even when blank, so the block has at least seven rows. The other twelve are
    ''' written only when they hold non-blank text. Each written row lowers PAGEREST by the same
    ''' fixed amount.
    ''' </summary>
    Public Sub SoDataptoExcel36to54()


        XFont = New Drawing.Font("標楷體", 11)
        ' RowTrn is advanced before any cell is touched, so on entry it must point at the row just
        ' above the block.
        RowTrn += 1 '2
        Range1 = "A" & RowTrn
        ' Column A carries only the left frame line. It is emptied so no earlier content shows
        ' inside the frame.
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        ' XFont must match the cell font set below, because the row height is measured with XFont.
        ' Changing the sheet font without changing XFont leaves rows sized for the wrong font.
        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        ' Font and alignment are set on B alone, the top-left cell, whose formatting the merged
        ' B:E area displays.
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        ' xlEdgeRight on the whole B:E range draws only its outer right edge, at column E, closing
        ' the frame opposite the left line in column A.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        ' The height is one measured line of "致" plus a fixed 70/19.627, about 3.567. For example,
        ' a measured height of 18 gives 18 + 3.567 = 21.567. It does not depend on the text
        ' written into the row, so every row in the block gets the same height.
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        ' The text is written after the merge, so it fills the merged B:E area.
        oXL.Range(Range1).Value = Text8(36).Text 'TextBox36
        ' The deduction uses LINH rather than the height just measured. It equals the row height
        ' only when LINH is the measured height times 19.627. For example, LINH 353.286 with a
        ' measured height of 18 gives 18 + 3.567 = 21.567 in both places.
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(37).Text 'TextBox37
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '4
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(38).Text 'TextBox38
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '5
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(39).Text 'TextBox39
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '6
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(40).Text 'TextBox40
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '7
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(41).Text 'TextBox41
        PAGEREST -= ((LINH + 70) / 19.627)

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        RowTrn += 1 '8
        Range1 = "A" & RowTrn
        oXL.Range(Range1).Merge()
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Value = ""

        XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
        Range1 = "B" & RowTrn
        Range2 = "E" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = 11
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).Font.Underline = False
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
        oXL.Range(Range1).Value = Text8(42).Text 'TextBox42
        PAGEREST -= ((LINH + 70) / 19.627)

        ' Trim makes a line of only spaces count as empty. A skipped line neither advances RowTrn
        ' nor lowers PAGEREST, so later lines move up and no blank rows are left in the block.
        If Trim(Text8(43).Text) <> "" Then 'TextBox43
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            ' The row numbers trailing the RowTrn lines hold only when every earlier optional line
            ' was filled.
            RowTrn += 1 '9
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(43).Text 'TextBox43
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(44).Text) <> "" Then 'TextBox44
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '10
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(44).Text 'TextBox44
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(45).Text) <> "" Then 'TextBox45
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '11
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(45).Text 'TextBox45
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(46).Text) <> "" Then 'TextBox46
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '12
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(46).Text 'TextBox46
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(47).Text) <> "" Then 'TextBox47
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '13
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(47).Text 'TextBox47
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(48).Text) <> "" Then 'TextBox48
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '14
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(48).Text 'TextBox48
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(49).Text) <> "" Then 'TextBox49
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '15
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(49).Text 'TextBox49
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(50).Text) <> "" Then 'TextBox50
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '16
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(50).Text 'TextBox50
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(51).Text) <> "" Then 'TextBox51
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '17
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(51).Text 'TextBox51
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(52).Text) <> "" Then 'TextBox52
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '18
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(52).Text 'TextBox52
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(53).Text) <> "" Then 'TextBox53
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '19
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(53).Text 'TextBox53
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

        If Trim(Text8(54).Text) <> "" Then 'TextBox54
            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            RowTrn += 1 '20
            Range1 = "A" & RowTrn
            oXL.Range(Range1).Merge()
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlContinuous
            ' The bottom frame line is drawn only on this row, so it appears only when Text8(54)
            ' is non-blank. When it is blank, this method draws no bottom edge for the block.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Value = ""

            XFont = New Drawing.Font("TIMES NEW ROMAN", 11)
            Range1 = "B" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignGeneral
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            ' This bottom edge on B:E joins the one on column A, so the closing line runs across A
            ' to E.
            oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).RowHeight = (70 + g.MeasureString("致", XFont).Height * 19.627) / 19.627
            oXL.Range(Range1).Value = Text8(54).Text 'TextBox54
            PAGEREST -= ((LINH + 70) / 19.627)
        End If

    End Sub
#End Region

End Class
