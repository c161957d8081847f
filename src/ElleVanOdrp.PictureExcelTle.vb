' Writes one three-column header row (columns A, B and C) into the Excel sheet reached through
' oXL, in a Chinese variant and an English variant. Each variant moves RowTrn on by one row and
' gives each header cell the FONTSZ size and its borders. It then measures a candidate label with
' a GDI+ Font of the same size and falls back to a shorter label when the limit in FldChr1 or
' FldChr2 is below the scaled width. The row height comes from the measured text, and PAGEREST is
' reduced by the height of the final column.
Imports Microsoft.Office.Interop
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaced by a new Font of the current FONTSZ before each measurement, so a change of FONTSZ
    ''' between calls takes effect.
    ''' </summary>
    Dim XFont As Font
    Dim Xsz As SizeF
    ''' <summary>
    ''' Untyped, so it is late-bound; each header row lowers it once by the measured height of the
    ''' column C text.
    ''' </summary>
    Dim PAGEREST
    ''' <summary>
    ''' FldChr1 limits the column A label and FldChr2 limits the column B label; being untyped, they
    ''' are compared with Double values through late binding.
    ''' </summary>
    Dim FldChr1, FldChr2
    Dim FONTSZ As Double
    ''' <summary>
    ''' Holds the last row written; each header method increments it before writing, so the header
    ''' lands on the following row.
    ''' </summary>
    Dim RowTrn As Double
    ''' <summary>
    ''' Both are Object; Range1 holds an A1-style address string such as "A5" built from a column
    ''' letter and RowTrn.
    ''' </summary>
    Dim Range1, Range2 As Object
    Dim oXL As Excel.Application

    Sub PictureExcelTleCht()
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", CType(FONTSZ, Single))
        ' If RowTrn starts at 4, this header is written to row 5 and RowTrn stays 5 for the
        ' caller.
        RowTrn = RowTrn + 1
        Range1 = "A" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        XFont.Dispose()
        XFont = New Font("標楷體", CType(FONTSZ, Single))
        Xsz = g.MeasureString("單價/數量/金額", XFont)
        ' A label fits when the limit is at least width × 15 / 129.17118; for example, a measured
        ' width of 258.34236 gives 30, so a FldChr1 of 30 keeps the full label and 29 falls back.
        If (FldChr1 >= (Xsz.Width * 15 / 129.17118)) Then
            ' RowHeight applies to the whole row, so the columns B and C assignments overwrite it,
            ' and the final height is column C's.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "單價/數量/金額"
        Else
            XFont.Dispose()
            XFont = New Font("標楷體", CType(FONTSZ, Single))
            Xsz = g.MeasureString("價量金額", XFont)
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "價量金額"
        End If

        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont.Dispose()
        XFont = New Font("標楷體", CType(FONTSZ, Single))
        Xsz = g.MeasureString("產品說明", XFont)
        ' Column B uses three tiers: the full label, then a test against the width of
        ' "Description", which writes a spaced short label if it passes and a compact one if it
        ' does not.
        If (FldChr2 >= (Xsz.Width * 15 / 129.17118)) Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "產品說明"
        Else
            XFont.Dispose()
            XFont = New Font("標楷體", CType(FONTSZ, Single))
            Xsz = g.MeasureString("Description", XFont)
            If (FldChr2 >= (Xsz.Width * 15 / 129.17118)) Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "品   名"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "品名"
            End If
        End If

        Range1 = "C" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont.Dispose()
        XFont = New Font("標楷體", CType(FONTSZ, Single))
        Xsz = g.MeasureString("圖片[可調大小]", XFont)
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "圖片[可調大小]"
        ' The subtracted height equals the last RowHeight set, so PAGEREST matches the row's final
        ' height.
        PAGEREST = PAGEREST - Xsz.Height
    End Sub

    ''' <summary>
    ''' Mirrors the Chinese variant with Times New Roman and English labels, using the same fit
    ''' formula and row handling.
    ''' </summary>
    Sub PictureExcelTleEng()
        RowTrn = RowTrn + 1
        Range1 = "A" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of columns A and B gets line style 3 here, whereas the Chinese variant
        ' uses 1.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
        Xsz = g.MeasureString("Price/Qty/Amount", XFont)
        If (FldChr1 >= (Xsz.Width * 15 / 129.17118)) Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "Price/Qty/Amount"
        Else
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("Qty/Amount", XFont)
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "Qty/Amount"
        End If

        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
        Xsz = g.MeasureString("DESCRIPTION", XFont)
        ' Tries "DESCRIPTION" first, then the narrower-measuring "Description", and writes
        ' "Details" when neither fits.
        If (FldChr2 >= (Xsz.Width * 15 / 129.17118)) Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            Xsz = g.MeasureString("Description", XFont)
            If (FldChr2 >= (Xsz.Width * 15 / 129.17118)) Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Details"
            End If
        End If

        Range1 = "C" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The borders cover the block from this row's C cell to the address in Range2, so Range2
        ' must hold a valid cell address before this call.
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
        ' The height is measured on "Picture[size Adjustable]", while the cell receives the
        ' shorter "Picture[Adjustable]".
        Xsz = g.MeasureString("Picture[size Adjustable]", XFont)
        oXL.Range(Range1).RowHeight = Xsz.Height
        oXL.Range(Range1).Value = "Picture[Adjustable]"
        PAGEREST = PAGEREST - Xsz.Height
    End Sub

End Class
