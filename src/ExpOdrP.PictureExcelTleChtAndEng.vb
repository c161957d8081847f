' Writes one header row of an Excel order sheet, with Chinese labels from PictureExcelTleCht or
' English labels from PictureExcelTleEng. Each call moves the shared row counter RowTrn down one
' row, then formats cells A, B and C in that row. For A and B it measures each candidate label
' with g and keeps the longest one whose scaled width fits the limit in FldChr1 or FldChr2;
' otherwise it drops to shorter wording. The height of the C label is then subtracted from
' PAGEREST. The fields oXL, g, FONTSZ, FldChr1 and FldChr2 must be set before either method runs,
' and the English method also needs Range2.
Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Dim XFont As Font
    Dim Xsz As SizeF
    ''' <summary>
    ''' These fields are typed Object, so the comparisons and the subtraction applied to them are
    ''' resolved at run time.
    ''' </summary>
    Dim PAGEREST, FldChr1, FldChr2 As Object
    ''' <summary>
    ''' RowTrn is raised before each use, so it holds the last row already written, not the next
    ''' free row.
    ''' </summary>
    Dim FONTSZ, RowTrn As Double

    ''' <summary>
    ''' Range1 holds the address of the cell being formatted, such as "B7". Range2 is read only by
    ''' the English method, as the far end of the C-column border range.
    ''' </summary>
    Dim Range1, Range2 As Object

    Dim oXL As Microsoft.Office.Interop.Excel.Application
    Public Sub PictureExcelTleCht()

        XFont = New Font("標楷體", FONTSZ)

        ' If RowTrn was 6, this header row becomes row 7, and cells A7, B7 and C7 are formatted.
        RowTrn += 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' In A, the right edge gets style 1 and the other three edges get style 9.
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9

        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString("單價/數量/金額", XFont)
        ' The measured width is scaled by 15/129.17118. For example, a width of 258.34236 gives
        ' 30, so FldChr1 must be at least 30 to keep the full label.
        If FldChr1 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "單價/數量/金額"
        Else
            ' The shorter label is used without checking it against FldChr1.
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString("價量金額", XFont)
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "價量金額"
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString("產品說明", XFont)
        ' Column B tries up to three labels, each shorter than the last.
        If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "產品說明"
        Else
            ' The second and third choices both take their fit test and row height from this one
            ' measurement.
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString("Description", XFont)
            If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "品   名"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "品名"
            End If
        End If
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString("圖片[可調大小]", XFont)
        ' RowHeight applies to the whole row, so this assignment in column C replaces the heights
        ' set for A and B.
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "圖片[可調大小]"
        ' Only the height of this row is taken off PAGEREST.
        PAGEREST -= Xsz.Height

    End Sub
    ''' <summary>
    ''' This is the English version of the same header row. It uses Times New Roman and gives the A
    ''' and B cells a right-edge style of 3 instead of 1.
    ''' </summary>
    Public Sub PictureExcelTleEng()

        RowTrn += 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("Price/Qty/Amount", XFont)
        If FldChr1 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "Price/Qty/Amount"
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' The same rule applies as in the Chinese method: the fallback label is written
            ' whether or not it fits.
            Xsz = g.MeasureString("Qty/Amount", XFont)
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "Qty/Amount"
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9


        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("DESCRIPTION", XFont)
        If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            ' The second test measures the mixed-case text. If that still does not fit, the row
            ' height comes from this measurement and the label becomes "Details".
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString("Description", XFont)
            If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Details"
            End If
        End If

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The borders here cover the range from C to the address in Range2, not just the one cell,
        ' so Range2 must hold a valid address when this runs.
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("Picture[size Adjustable]", XFont)
        ' As in the Chinese method, the height set here is the final height of the row.
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "Picture[Adjustable]"
        PAGEREST -= Xsz.Height

    End Sub

End Class
