' Writes one caption row of a packing table into the Excel sheet in oXL, in columns A and C
' through M; column B is not touched. The caller must set oXL, g, FONTSZ, the FldChr column widths
' and Xsz before each call. For each column the method measures candidate captions with
' g.MeasureString in XFont and writes the longest one that fits the column's FldChr width. Which
' number captions go in columns C and D depends on the OptNbr option buttons, passed through the
' NBRATLE and NBRBTLE fields. The method advances RowTrn by one and takes the row's height off
' PAGEREST.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports ADODB
Imports EXCELTOOL
Imports Microsoft.Office.Interop
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' RowTrn is incremented before anything is written, so the caption goes on the row after the
    ''' one RowTrn pointed to on entry. On return RowTrn is the caption row, and each call uses
    ''' exactly one more row.
    ''' </summary>
    Sub ExcelPkClmTleHks()
        ' The previous XFont is disposed before a new one replaces it, because Font holds a GDI
        ' handle. The new font uses FONTSZ, the same size every cell below gets, so
        ' g.MeasureString measures text at the size Excel will show it.
        If XFont IsNot Nothing Then XFont.Dispose()
        XFont = New Font("標楷體", FONTSZ)
        RowTrn += 1
        Range1 = "A" & RowTrn
        ' Every caption cell gets the same format: alignment value 3 both ways, the font named
        ' here at FONTSZ, and not bold. The block is repeated for each column, so a format change
        ' has to be made in each copy.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Interior right edges use style 3, while top, bottom and the table's outer edges use
        ' style 9. Column A is the first column, so it is the only cell that also gets a left
        ' edge.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' A caption fits when its measured width times 15 / 129.17118 is no more than the FldChr
        ' width. Example: if FldChr1 is 10 and "Package No." measures 100 wide, 100 * 15 /
        ' 129.17118 ≈ 11.6 > 10 fails. If "Pkge No." then measures 80 wide, 80 * 15 / 129.17118 ≈
        ' 9.3 ≤ 10 passes, so "Pkge No." is written.
        If FldChr1 >= g.MeasureString("Package No.", XFont).Width * 15 / 129.17118 Then
            ' Setting RowHeight on one cell sets the height of the whole row, so each later column
            ' overwrites it. The row ends with the height from the last caption written: column M,
            ' or F:G when PRTFORM is "ADVFA". The factor 1.2 leaves room above the measured text
            ' height.
            oXL.Range(Range1).RowHeight = g.MeasureString("Package No.", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Package No."
        ElseIf FldChr1 >= g.MeasureString("Pkge No.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Pkge No.", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Pkge No."
        Else
            ' The shortest form is the fallback and is written without a width check, so it may
            ' overflow a very narrow column.
            oXL.Range(Range1).RowHeight = g.MeasureString("Pk No.", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Pk No."
        End If
        ' Options 0, 1 and 20 all give the reference captions. Options 0 to 5 and 20 choose a
        ' single number column, so they set only the NBRATLE captions. Each NBRATLE set lists
        ' three forms of the same caption, from longest to shortest, for the width test in column
        ' C.
        If OptNbr0.Checked Or OptNbr1.Checked Or OptNbr20.Checked Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr2.Checked Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr3.Checked Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked Then
            NBRATLE1 = "MAKER NUMBER"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked Then
            NBRATLE1 = "CUSTOMER NUMBER"
            NBRATLE2 = "Customer Number"
            NBRATLE3 = "Custm No."
        ElseIf OptNbr6.Checked Or OptNbr10.Checked Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OEM NUMBER"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr7.Checked Or OptNbr11.Checked Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked Or OptNbr12.Checked Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked Or OptNbr13.Checked Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Custm No."
        ElseIf OptNbr14.Checked Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr15.Checked Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr16.Checked Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Custm No."
        ElseIf OptNbr17.Checked Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr18.Checked Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Custm No."
        ElseIf OptNbr19.Checked Then
            NBRATLE1 = "MAKER NUMBER"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Custm No."
        Else
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        End If
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column C tries the three NBRATLE forms in order and falls back to a plain "No." caption
        ' when none of them fits FldChr3.
        If FldChr3 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr3 >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE2
        ElseIf FldChr3 >= g.MeasureString(NBRATLE3, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE3
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2
            oXL.Range(Range1).Value = "No."
        End If
        ' Column D is written only when none of the single-column options is checked, so it is
        ' filled for the two-column options 6 to 19 and for the case with no option at all. For
        ' single-column options column D is left as it is.
        If OptNbr20.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The NBRBTLE captions are tested against FldChr4 in the same longest-first order as
            ' column C.
            If FldChr4 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr4 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE2
            ElseIf FldChr4 >= g.MeasureString(NBRBTLE3, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE3
            Else
                ' Unlike column C, the fallback here leaves column D empty. The row height is
                ' still taken from "No.", so the row keeps a normal text height.
                oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2
                oXL.Range(Range1).Value = ""
            End If
        End If
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The description column tries the upper-case and mixed-case words, then a short form. If
        ' none fits FldChr5, it writes an empty caption with a "No." height.
        If FldChr5 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.2
            oXL.Range(Range1).Value = "DESCRIPTION"
        ElseIf FldChr5 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Description"
        ElseIf FldChr5 >= g.MeasureString("Des.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Des", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Des"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2
            oXL.Range(Range1).Value = ""
        End If
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        ' F and G are merged into one cell for the quantity caption. Its captions are therefore
        ' tested against FldChr6 + FldChr7. Example: with widths 5 and 6, a caption fits when its
        ' scaled width is at most 11.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge is set on G alone because, after the merge, G's right edge is the right
        ' side of the merged cell. Top and bottom are set on the whole F:G range.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr6 + FldChr7 >= g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.2
            oXL.Range(Range1).Value = "QUANTITY"
        ElseIf FldChr6 + FldChr7 >= g.MeasureString("Quantity", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Quantity"
        ElseIf FldChr6 + FldChr7 >= g.MeasureString("QT'Y", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.2
            oXL.Range(Range1).Value = "QT'Y"
        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Qty", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Qty"
        End If
        ' The "ADVFA" form writes no weight, measurement, price, total or maker captions.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr8 >= g.MeasureString("N.W./KGS", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("N.W./KGS", XFont).Height * 1.2
                oXL.Range(Range1).Value = "N.W./KGS"
            ElseIf FldChr8 >= g.MeasureString("NW/KGS", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("NW/KGS", XFont).Height * 1.2
                oXL.Range(Range1).Value = "NW/KGS"
            ElseIf FldChr8 >= g.MeasureString("Nw/Kgs", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Nw/Kgs", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Nw/Kgs"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Nw", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Nw"
            End If
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr9 >= g.MeasureString("G.W./KGS", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("G.W./KGS", XFont).Height * 1.2
                oXL.Range(Range1).Value = "G.W./KGS"
            ElseIf FldChr9 >= g.MeasureString("GW/KGS", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("GW/KGS", XFont).Height * 1.2
                oXL.Range(Range1).Value = "GW/KGS"
            ElseIf FldChr9 >= g.MeasureString("Gw/Kgs", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Gw/Kgs", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Gw/Kgs"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Gw", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Gw"
            End If
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The measurement column tests FldChr10 against upper, mixed and lower case forms of
            ' the same caption. These differ only in letter width, so a narrow column can still
            ' get the full words in smaller letters before the fallback "Cft" is used.
            If FldChr10 >= g.MeasureString("MEA/CFT", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("MEA/CFT", XFont).Height * 1.2
                oXL.Range(Range1).Value = "MEA/CFT"
            ElseIf FldChr10 >= g.MeasureString("Mea/Cft", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Mea/Cft", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Mea/Cft"
            ElseIf FldChr10 >= g.MeasureString("mea/cft", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("mea/cft", XFont).Height * 1.2
                oXL.Range(Range1).Value = "mea/cft"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Cft", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Cft"
            End If
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Unit price in K is tested against FldChr11 and falls back to "Prc" when even "Price"
            ' does not fit.
            If FldChr11 >= g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * 1.2
                oXL.Range(Range1).Value = "U/PRICE"
            ElseIf FldChr11 >= g.MeasureString("U/Price", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.2
                oXL.Range(Range1).Value = "U/Price"
            ElseIf FldChr11 >= g.MeasureString("Price", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Price"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Prc", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Prc"
            End If
            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The subtotal in L is also tested against FldChr11, the same width used for K, not a
            ' width of its own.
            If FldChr11 >= g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * 1.2
                oXL.Range(Range1).Value = "S/TOTAL"
            ElseIf FldChr11 >= g.MeasureString("S/Total", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.2
                oXL.Range(Range1).Value = "S/Total"
            ElseIf FldChr11 >= g.MeasureString("Total", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Total"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Ttl", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Ttl"
            End If
            Range1 = "M" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' Column M is the last column when PRTFORM is not "ADVFA", so its right edge gets
            ' style 9 and closes the table like A's left edge. On the "ADVFA" path the row ends at
            ' G, whose right edge keeps style 3.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The maker captions are tested against FldChr11 too, the same as K and L. Because M
            ' is written last, its chosen caption also sets the final height of the whole row
            ' before PAGEREST is reduced.
            If FldChr11 >= g.MeasureString("MAKER", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("MAKER", XFont).Height * 1.2
                oXL.Range(Range1).Value = "MAKER"
            ElseIf FldChr11 >= g.MeasureString("Maker", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Maker", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Maker"
            ElseIf FldChr11 >= g.MeasureString("maker", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("maker", XFont).Height * 1.2
                oXL.Range(Range1).Value = "maker"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("fcty", XFont).Height * 1.2
                oXL.Range(Range1).Value = "fcty"
            End If
        End If
        ' The header row is charged against PAGEREST once, with the same 1.2 factor used for
        ' the row heights, on both paths.
        PAGEREST -= Xsz.Height * 1.2
    End Sub
End Class
