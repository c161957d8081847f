' Writes one header row of a three-column table into an Excel sheet through the shared oXL object,
' moving the shared row counter RowTrn down one row and taking the row's height off the shared
' PAGEREST budget. ExpTableStru.PRTFORM picks the layout. "QTCATALOG" gets product, description
' and hyperlink headings on fixed 20-point rows. Any other value gets quantity, description and
' picture headings whose row height follows the measured text. Captions are measured with the
' shared Graphics g at size FONTSZ and compared with the column widths FldChr1 and FldChr2 to
' choose a full or shortened caption, so all of these must be set before the call.
Imports Microsoft.Office.Interop
Imports ADODB
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call adds exactly one row, because each branch increments RowTrn once and then fills
    ''' cells A, B and C of that row.
    ''' </summary>
    Public Sub PictureExcelTle()

        ' Every value except the exact string "QTCATALOG" takes this picture layout; the
        ' comparison is case-sensitive under the default Option Compare Binary.
        If ExpTableStru.PRTFORM <> "QTCATALOG" Then
            ' RowTrn is incremented before it is used, so on entry it holds the last row already
            ' written and on return it holds this header row.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' Only column A sets a left border, so the left edge of the row is drawn once; B and C
            ' set only right, top and bottom edges.
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("No./Qty/Amt", XFont)
            ' The measured width is scaled by 15 / 129.17118 into the units FldChr1 uses. For
            ' example, a width of 86.11 becomes 86.11 * 15 / 129.17118 ≈ 10.0, so a FldChr1 of 10
            ' or more keeps the full caption.
            If FldChr1 >= Xsz.Width * 15 / 129.17118 Then
                ' RowHeight on a single cell sets the height of the whole row, so the value set by
                ' the last cell written (C) is the one that remains.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "No./Qty/Amt"
            Else
                XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
                Xsz = g.MeasureString("Rec", XFont)
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "No./qty"
            End If

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("DESCRIPTION", XFont)
            ' Column B tries up to three captions: uppercase, then mixed case, then "Describe".
            ' The last one is written without checking its width.
            If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "DESCRIPTION"
            Else
                XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
                Xsz = g.MeasureString("Description", XFont)
                If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "Description"
                Else
                    ' This final fallback reuses the height measured for "Description", because
                    ' "Describe" itself is never measured.
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "Describe"
                End If
            End If

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("PICTURE[Size Adjustable]", XFont)
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "PICTURE[Size Adjustable]"
            ' Only the height measured for the column C caption is subtracted, which matches the
            ' row height that C set last.
            PAGEREST = PAGEREST - Xsz.Height

        Else
            ' This catalog layout uses the same cell styling as the other branch, but every row
            ' height is fixed at 20 instead of following the measured text.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("PRODUCT NO.", XFont)
            ' Here the measurement only decides between "PRODUCT NO." and "Product No."; it does
            ' not affect the row height.
            If FldChr1 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = 20
                oXL.Range(Range1).Value = "PRODUCT NO."
            Else
                XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
                Xsz = g.MeasureString("Rec", XFont)
                oXL.Range(Range1).RowHeight = 20
                oXL.Range(Range1).Value = "Product No."
            End If

            Range1 = "B" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("DESCRIPTION", XFont)
            ' This is the same three-step description cascade as the picture layout, using the
            ' FldChr2 width test.
            If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = 20
                oXL.Range(Range1).Value = "DESCRIPTION"
            Else
                XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
                Xsz = g.MeasureString("Description", XFont)
                If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = 20
                    oXL.Range(Range1).Value = "Description"
                Else
                    oXL.Range(Range1).RowHeight = 20
                    oXL.Range(Range1).Value = "Describe"
                End If
            End If

            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Interior.ColorIndex = 33
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("Hyperlinks", XFont)
            oXL.Range(Range1).RowHeight = 20
            oXL.Range(Range1).Value = "Hyperlinks"
            ' The fixed 20 subtracted here matches the fixed row height, which keeps PAGEREST in
            ' step with the space the row actually takes.
            PAGEREST = PAGEREST - 20
        End If

    End Sub

End Class
