' Writes one detail row into the Excel range object oXL, using shared form state: the row counter
' RowTrn, the font size FONTSZ, the row height LINH and the FLD values, which the caller must set
' first. When MTIT is "1" or "2", ExcelPkFldKind2Hks runs before the row is written. Each written
' cell in columns A to M gets the same font, vertical centering and right border before its value
' goes in. Column D is filled only when no OptNbr option is checked, and columns H to M only when
' ExpTableStru.PRTFORM is not "ADVFA". Each call then takes LINH off PAGEREST.
Imports ADODB
Imports System.Drawing.Printing
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.PowerPacks

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Public Sub ExcelPkFldKindAHks()
        ' This call comes before RowTrn is incremented, so it still sees the previous row number.
        If MTIT = "1" Or MTIT = "2" Then
            ExcelPkFldKind2Hks()
        End If
        ' The previous font is disposed before it is replaced, so repeated calls don't pile up
        ' undisposed font handles; XFont itself isn't read again in this method.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New System.Drawing.Font("標楷體", CSng(FONTSZ))
        ' RowTrn is incremented first so that it names the row being written: for example, RowTrn
        ' 10 becomes 11, and cells A11 to M11 are formatted and filled.
        RowTrn = RowTrn + 1
        ' The whole A:M span gets height, font and centering, so cells skipped by the conditions
        ' below (D, or H to M) still match the rest of the row.
        oXL.Range("A" + CStr(RowTrn), "M" + CStr(RowTrn)).RowHeight = LINH
        oXL.Range("A" + CStr(RowTrn), "M" + CStr(RowTrn)).Font.Name = "標楷體"
        oXL.Range("A" + CStr(RowTrn), "M" + CStr(RowTrn)).Font.Size = FONTSZ
        oXL.Range("A" + CStr(RowTrn), "M" + CStr(RowTrn)).VerticalAlignment = 3
        Range1 = "A" + CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column A's left edge and column M's right edge use style 9, while every inner separator
        ' uses style 3, so the row's outer edges differ from its inner lines.
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        oXL.Range(Range1).RowHeight = LINH
        ' The leading apostrophe makes Excel keep the joined FLD1 to FLD5 value as text, so
        ' leading zeros or digit-only codes are not turned into numbers.
        oXL.Range(Range1).Value = "'" & FLD1 & FLD2 & FLD3 & FLD4 & FLD5
        ' Column B gets no value or cell-level formatting here, only the row-wide settings above.
        Range1 = "C" + CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD7
        ' Checking any one of the seven options leaves D empty but still formatted by the row-wide
        ' settings.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And
           OptNbr1.Checked = False And OptNbr2.Checked = False And
           OptNbr3.Checked = False And OptNbr4.Checked = False And
           OptNbr5.Checked = False Then
            Range1 = "D" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD8
        End If
        Range1 = "E" + CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD9
        Range1 = "F" + CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD10 + FLD11
        Range1 = "G" + CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).RowHeight = LINH
        oXL.Range(Range1).Value = FLD12
        ' With PRTFORM "ADVFA", columns H to M stay empty, and the style-9 right edge that column
        ' M gives the row is not drawn for this row.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD13 + FLD14
            Range1 = "I" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD15 + FLD16
            Range1 = "J" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD17 + FLD18
            Range1 = "K" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            ' K's decimals follow the trimmed MDCI: blank shows no decimals, "1" shows one, "3"
            ' three, "4" four, and any other value, "2" included, shows two. For example, MDCI " 3
            ' " trims to "3", so 12.5 shows as 12.500.
            If Trim(ExpTableStru.MDCI) = "" Then
                oXL.Range(Range1).NumberFormat = "##########"
            ElseIf Trim(ExpTableStru.MDCI) = "1" Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            ElseIf Trim(ExpTableStru.MDCI) = "3" Then
                oXL.Range(Range1).NumberFormat = "#####0.000"
            ElseIf Trim(ExpTableStru.MDCI) = "4" Then
                oXL.Range(Range1).NumberFormat = "####0.0000"
            Else
                oXL.Range(Range1).NumberFormat = "######0.00"
            End If
            ' The number format is set before the value, so the cell shows the value in the format
            ' chosen above.
            oXL.Range(Range1).Value = FLD19
            Range1 = "L" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).RowHeight = LINH
            ' L always shows two decimals, whatever MDCI is.
            oXL.Range(Range1).NumberFormat = "######0.00"
            oXL.Range(Range1).Value = FLD20
            Range1 = "M" + CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).RowHeight = LINH
            oXL.Range(Range1).Value = FLD21
        End If
        ' PAGEREST drops by LINH on every call, whether or not columns H to M were written; for
        ' example, 500 with LINH 18 leaves 482.
        PAGEREST = PAGEREST - LINH

    End Sub

End Class
