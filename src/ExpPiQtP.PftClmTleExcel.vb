' Writes one header row of column titles into the Excel sheet held in oXL, one row below the last
' row recorded in RowTrn. Columns A to M each get the same font, centred alignment and border
' styling. Row height comes from text measured with the form's Graphics object g. The titles for
' the number columns B and C are picked from the OptNbr option buttons, and each falls back from a
' Chinese title to a full English one to an abbreviation when the available width (FldChr2,
' FldChr3) is too narrow. The method depends on form-level state set up by its callers (oXL, g,
' FONTSZ, RowTrn, PAGEREST, FldChr2, FldChr3, EaMLen) and leaves RowTrn and PAGEREST updated for
' the rows that follow.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.VisualBasic.PowerPacks
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the title row and reports its height back through PAGEREST. Excel must already be
    ''' open in oXL and g must be a live Graphics before this is called.
    ''' </summary>
    Sub PftClmTleExcel()
        ' XFont is only used to measure strings with g. The cells' own font is set separately by
        ' name and size on each range, so both must use the same face and FONTSZ for the
        ' measurement to match what Excel draws.
        XFont = New Font("標楷體", FONTSZ)
        ' Advancing RowTrn first makes the header land on a fresh row. It also leaves RowTrn
        ' pointing at this header row, so later row writers continue below it.
        RowTrn += 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        ' Every header cell gets a continuous right edge and dotted top and bottom edges. Columns
        ' A and D to M also get a dotted left edge, while B and C set no left edge.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        Xsz = g.MeasureString("筆號", XFont)
        ' RowHeight applies to the whole worksheet row, so each later assignment in this method
        ' overwrites this one. The row ends up with the height set by the last cell written.
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "筆號"
        ' These are independent If statements rather than an ElseIf chain. When more than one
        ' option is checked, the last matching block wins. When none of OptNbr0 to OptNbr10 is
        ' checked, NBRATLE1-3 and NBRBTLE1-3 keep whatever values an earlier call left in them.
        If OptNbr0.Checked Then NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
        If OptNbr1.Checked Then NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
        If OptNbr2.Checked Then NBRATLE1 = "公司編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
        If OptNbr3.Checked Then NBRATLE1 = "工廠編號" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
        ' OptNbr10 blanks the first number title, so column B is written with an empty string and
        ' column C is skipped by the test further down.
        If OptNbr10.Checked Then NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        ' Options 4 to 9 each set a pair of titles: the A set goes to column B and the B set to
        ' column C. Options 0 to 3 set only the A set and leave NBRBTLE1-3 untouched.
        If OptNbr4.Checked Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "原廠編號" : NBRBTLE2 = "OEM Number" : NBRBTLE3 = "Oem No."
        End If
        If OptNbr5.Checked Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        End If
        If OptNbr6.Checked Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        End If
        If OptNbr7.Checked Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        End If
        If OptNbr8.Checked Then
            NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        End If
        If OptNbr9.Checked Then
            NBRATLE1 = "公司編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        End If
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        Xsz = g.MeasureString(NBRATLE1, XFont)
        ' The measured width is scaled by 15/129.17118 before it is compared with the column's
        ' character width FldChr2. For example, a measured width of 86.114 scales to
        ' 86.114*15/129.17118 ≈ 10.0, so the Chinese title is used only when FldChr2 is at least
        ' 10.
        If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = NBRATLE1
        Else
            ' Second choice is the full English title. For column B the allowance widens to
            ' FldChr2 + EaMLen, so the English title can fit where the Chinese one did not.
            Xsz = g.MeasureString(NBRATLE2, XFont)
            If FldChr2 + EaMLen >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE2
            Else
                ' The abbreviation is written without being measured itself. The row height
                ' therefore comes from the full English title measured just above.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is filled only when none of options 10 or 0 to 3 is checked. That covers the
        ' paired options 4 to 9, and also the case where no option is checked at all, in which
        ' case the NBRBTLE titles from an earlier call are used.
        If Not OptNbr10.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
            Xsz = g.MeasureString(NBRBTLE1, XFont)
            ' Column C follows the same three-step fallback as column B, but tests against FldChr3
            ' alone on both steps. Unlike column B, EaMLen is not added for the English title.
            If FldChr3 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                Xsz = g.MeasureString(NBRBTLE2, XFont)
                If FldChr3 >= Xsz.Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    ' As in column B, the abbreviation takes its height from the measurement of
                    ' the full English title.
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        End If
        ' Columns D to M carry fixed Chinese titles and are not measured. Each reuses the last
        ' Xsz: the column C measurement when C was written, otherwise the last column B
        ' measurement.
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        ' Quantity column. The height assigned here and in each following column is the same
        ' Xsz.Height, so the row's final height is that last measured value.
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "數量"
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        ' Previous price and previous cost titles occupy E and F.
        oXL.Range(Range1).Value = "前次價"
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "前成本"
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "報單號碼"
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "報價"
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "成本"
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        ' The volume and factory titles in J and K follow the same layout as the other fixed
        ' columns.
        oXL.Range(Range1).Value = "材積"
        Range1 = "K" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "工廠"
        Range1 = "L" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        ' The last two columns, L and M, carry the profit percentage and profit amount titles. M
        ' is the rightmost header cell written here.
        oXL.Range(Range1).Value = "利潤%"
        Range1 = "M" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlDot
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "利潤$"
        ' The remaining page space is reduced by the same Xsz.Height used for the row. This keeps
        ' PAGEREST in step with the height Excel now shows for the header, so callers can tell
        ' when a new page is needed.
        PAGEREST = PAGEREST - Xsz.Height
    End Sub

End Class
