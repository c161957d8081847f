' Writes the title block of a cost-and-profit analysis sheet into Excel through the shared oXL
' object. Each row it adds advances the shared row counter RowTrn and subtracts the row's measured
' height from PAGEREST. PRTFORM picks the title wording. MTIT picks the layout: a full header
' (title, reference and date, and two rows of six numbered parameters) or a short one (title and
' reference only). Row heights come from measuring text with the shared Graphics object g, so g,
' oXL, RowTrn and PAGEREST must be ready before the call.
Partial Public Class ExpPiQtP
    Inherits Form

    Public Sub PftTitleExcel()
        ' Only the exact value "PIPFTEXCEL" picks the official-invoice title; any other form code,
        ' including empty, gets the quotation title.
        If ExpTableStru.PRTFORM = "PIPFTEXCEL" Then
            PIQTTLE = "官式發票成本利潤分析表"
        Else
            PIQTTLE = "報價單成本利潤分析表"
        End If
        ' If MTIT is neither "0" nor "1", both blocks are skipped, so only PIQTTLE changes and
        ' RowTrn and PAGEREST stay as they were.
        If MTIT = "0" Then
            XFont = New Font("標楷體", 17)
            ' The height is measured on the official-invoice title even when PIQTTLE holds the
            ' quotation title; only Height is used.
            Xsz = g.MeasureString("官式發票成本利潤分析表", XFont)
            ' RowTrn is incremented before use, so it must hold the last row already written;
            ' starting from 0, the title lands in row 1.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            ' Formatting and value go on the top-left cell Range1, which Excel shows across the
            ' whole merged range A:J.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            ' PAGEREST drops once per row, even when a row holds several merged blocks, e.g. 20
            ' left minus a 16 high title leaves 4.
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            Xsz = g.MeasureString("OUR REF", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO
            ' Columns F to J of the reference row are left unmerged and blank, with the date block
            ' in K:M.
            Range1 = "K" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' Today() is concatenated as text, so the date follows the current culture's format.
            oXL.Range(Range1).Value = "DATE :  " & Today()
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("標楷體", 11)
            ' This one measurement sets the height of both parameter rows; Xsz is not measured
            ' again before the second row.
            Xsz = g.MeasureString("匯準", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "F" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "1. 匯率基準: " & Text52.Text
            Range1 = "G" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "2. 報價幣別: " & ExpTableStru.MQDLR
            Range1 = "K" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "3. 成本幣別: " & ProSinMdl01.LocUseDolr
            PAGEREST = PAGEREST - Xsz.Height
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "F" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            ' FRTCAC "2" gives the per-ton freight label; any other value, including empty, gives
            ' the other freight label, with the same Text51 value.
            If ExpTableStru.FRTCAC = "2" Then
                oXL.Range(Range1).Value = "4. 一噸運費: " & Text51.Text
            Else
                oXL.Range(Range1).Value = "4. 一材運費: " & Text51.Text
            End If
            Range1 = "G" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "5. 利息佣金: " & Text53.Text
            Range1 = "K" & RowTrn
            Range2 = "M" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "6. 計算公式: " & ExpTableStru.MCAC
            PAGEREST = PAGEREST - Xsz.Height
        End If
        ' This is a separate If rather than ElseIf, but MTIT cannot equal both "0" and "1", so at
        ' most one block runs per call.
        If MTIT = "1" Then
            XFont = New Font("標楷體", 17)
            Xsz = g.MeasureString("官式發票成本利潤分析表", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            XFont = New Font("TIMES NEW ROMAN", 11)
            ' The short header writes only the reference block in A:E, with no date and no
            ' parameter rows, so PAGEREST drops by two row heights rather than four.
            Xsz = g.MeasureString("OUR REF", XFont)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "E" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO
            PAGEREST = PAGEREST - Xsz.Height
        End If
    End Sub
End Class
