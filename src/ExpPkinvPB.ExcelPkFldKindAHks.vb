' Writes one detail row of an Excel worksheet through the automation object oXL, styling cells A
' to M with one font, size, row height and set of borders, and filling them from the form-level
' fields FLD1 to FLD21. The method shares state with its callers: RowTrn is advanced by one before
' writing, and PAGEREST is reduced by the row height afterwards, so both must stay in step across
' successive calls. Which columns get values depends on the form's option buttons,
' ExpTableStru.PRTFORM and ExpTableStru.MDCI. When MTIT is "1" or "2", ExcelPkFldKind2Hks runs
' first, before RowTrn moves to the new row.
Partial Public Class ExpPkinvPB
    Inherits Form

    Sub ExcelPkFldKindAHks()
        If MTIT = "1" Or MTIT = "2" Then ExcelPkFldKind2Hks()
        ' The old font is disposed before it is replaced, so its handle is released rather than
        ' left to the finalizer.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", FONTSZ)
        ' Each call writes exactly one new row, so RowTrn must point at the last row already
        ' written when this method is entered.
        RowTrn = RowTrn + 1
        ' Row-wide defaults are applied first, so cells skipped below, such as B, or D when an
        ' option is checked, still get the row height and font.
        oXL.Range("A" & RowTrn, "M" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "M" & RowTrn).Font.Name = "標楷體"
        oXL.Range("A" & RowTrn, "M" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "M" & RowTrn).VerticalAlignment = 3

        ''''A欄
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Borders(9) is the bottom edge and Borders(10) the right edge. A and C get both, D to L
        ' only the bottom, and M only the right.
        oXL.Range(Range1).Borders(9).LineStyle = 3
        oXL.Range(Range1).Borders(10).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' The leading apostrophe makes Excel store the joined FLD1 to FLD5 as text, so a code such
        ' as 00123 keeps its zeros instead of becoming a number.
        oXL.Range(Range1).Value = "'" & FLD1 & FLD2 & FLD3 & FLD4 & FLD5

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Borders(9).LineStyle = 3
        oXL.Range(Range1).Borders(10).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD7

        ' D is written only when none of the seven OptNbr options is selected; otherwise it keeps
        ' only the row-wide style.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False _
        And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False _
        And OptNbr5.Checked = False Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(9).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD8
        End If

        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Borders(9).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD9

        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Borders(9).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD10 + FLD11

        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Borders(9).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD12

        ' For the ADVFA print form, the row stops at column G and H to M stay empty, but PAGEREST
        ' is still reduced below.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(9).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD13 + FLD14

            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(9).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD15 + FLD16

            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(9).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD17 + FLD18

            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(9).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            ' The decimal places of K follow the trimmed MDCI. Blank gives none, "1" gives one,
            ' "3" gives three and "4" gives four, and any other value, "2" included, gives two.
            ' For example, MDCI " 3 " trims to "3", so 12.5 shows as 12.500.
            If Trim(ExpTableStru.MDCI) = "" Then
                oXL.Range(Range1).NumberFormat = "##########"
            Else
                If Trim(ExpTableStru.MDCI) = "1" Then
                    oXL.Range(Range1).NumberFormat = "#######0.0"
                Else
                    If Trim(ExpTableStru.MDCI) = "3" Then
                        oXL.Range(Range1).NumberFormat = "#####0.000"
                    Else
                        If Trim(ExpTableStru.MDCI) = "4" Then
                            oXL.Range(Range1).NumberFormat = "####0.0000"
                        Else
                            oXL.Range(Range1).NumberFormat = "######0.00"
                        End If
                    End If
                End If
            End If

            oXL.Range(Range1).Value = FLD19

            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(9).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            ' L always uses two decimals, whatever MDCI holds.
            oXL.Range(Range1).NumberFormat = "######0.00"
            oXL.Range(Range1).Value = FLD20

            Range1 = "M" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Borders(10).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD21
        End If

        ' The same LINH given to the row is subtracted, so PAGEREST tracks the page height left
        ' after this row.
        PAGEREST = PAGEREST - LINH
    End Sub

End Class
