' Writes one heading row into an Excel worksheet through oXL, with one labelled cell or merged
' pair per column from A to J. RowTrn, a class-level row counter, is advanced first so the heading
' lands on a new row, and PAGEREST is reduced at the end by the height the row takes. For each
' column the code tries candidate labels in a fixed order, measuring each with g.MeasureString in
' XFont. It keeps the first label whose scaled width is within that column's FldChr value. The
' OptNbr options on the form decide which number titles go in columns B and C.
Imports System.Security.Cryptography

Imports Microsoft.Office.Interop

Imports ADODB

Imports EXPLIB.CommVar
Imports EXPLIB.CommFun

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Public Sub NoPicClmTleCht()

        ' XFont is rebuilt on every call from FONTSZ, the same face and size given to each cell
        ' below, so measured widths and heights match what the sheet shows.
        XFont = New System.Drawing.Font("標楷體", FONTSZ)

        ' The heading goes on the row after the current RowTrn, and RowTrn keeps that value for
        ' whatever is written next.
        RowTrn = RowTrn + 1

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column A gets style 1 on its right edge and style 9 on its top, bottom and left edges.
        ' Columns B to H set only right, top and bottom, so the line between two columns always
        ' comes from the right edge of the column on its left.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The measured width is multiplied by 15/129.17118 before comparison. For example, a label
        ' measuring 258.34236 scales to 30, so it is used only when FldChr1 is at least 30.
        If FldChr1 >= (g.MeasureString("序號", XFont).Width * 15 / 129.17118) Then
            ' RowHeight applies to the whole row, so each column's assignment replaces the
            ' previous one. The height left on the row is the one set by the I:J column.
            oXL.Range(Range1).RowHeight = g.MeasureString("序號", XFont).Height * 1.6
            oXL.Range(Range1).Value = "序號"
        Else
            If FldChr1 >= (g.MeasureString("Rec", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Rec."
            Else
                ' The last candidate is written without any width test, even if it is wider than
                ' the column.
                oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.6
                oXL.Range(Range1).Value = "#"
            End If
        End If

        ' Options 0 to 3 give one number column and set only the NBRATLE titles. Options 4 to 9
        ' give two and also set NBRBTLE. If none is checked, both title sets keep whatever values
        ' they already held.
        If OptNbr0.Checked Then
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked Then
            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked Then
            NBRATLE1 = "公司編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked Then
            NBRATLE1 = "工廠編號"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked Then
            ' An empty title measures zero width, so if FldChr2 is not negative, column B receives
            ' an empty value through the first branch.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked Then
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked Then
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked Then
            NBRATLE1 = "客戶編號"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked Then
            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked Then
            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName)
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked Then
            NBRATLE1 = "公司編號"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "工廠編號"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Each title set is tried from the longest form to the shortest. Only the second test
        ' widens the allowance by EaMLen, and the third form is written without a test.
        If FldChr2 >= (g.MeasureString(Me.NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        Else
            If (FldChr2 + EaMLen) >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If

        ' Column C is written only when none of options 0, 1, 2, 3 and 10 is checked. That means
        ' one of the two-number options 4 to 9 is selected, or no option is, in which case the
        ' NBRBTLE values from before are used. Otherwise column C is left unformatted and empty in
        ' this row.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Both tests here use FldChr3 alone, without the EaMLen allowance that column B adds.
            If FldChr3 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                If FldChr3 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        End If

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The first test measures "DESCRIPTION" but writes "產品說明", so the first branch depends on
        ' the English word's width.
        If FldChr4 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("產品說明", XFont).Height * 1.6
            oXL.Range(Range1).Value = "產品說明"
        Else
            If FldChr4 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Describe"
            End If
        End If

        ' E and F are merged, and font and alignment are set on E, the first cell of the merged
        ' area. The right border goes on F so it lies on the outer edge of the pair. The width
        ' test uses FldChr5 + FldChr6, the combined allowance of both columns.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The row height in the first branch is measured from "QUANTITY", while the value written
        ' is the Chinese label. The second branch tests "Quantity" but writes "數  量".
        If FldChr5 + FldChr6 >= (g.MeasureString("數    量", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.6
            oXL.Range(Range1).Value = "數    量"
        Else
            If FldChr5 + FldChr6 >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("數  量", XFont).Height * 1.6
                oXL.Range(Range1).Value = "數  量"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height * 1.6
                oXL.Range(Range1).Value = "數量"
            End If
        End If

        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 1
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        ' Six candidates are tried: the Chinese label with four, two and no spaces, then
        ' "U/Price", "PRICE" and "Price". The first one that fits FldChr7 + FldChr8 is written,
        ' and "Price" is written if none do.
        If FldChr7 + FldChr8 >= (g.MeasureString("單    價", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("單    價", XFont).Height * 1.6
            oXL.Range(Range1).Value = "單    價"
        Else
            If FldChr7 + FldChr8 >= (g.MeasureString("單  價", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("單  價", XFont).Height * 1.6
                oXL.Range(Range1).Value = "單  價"
            Else
                If FldChr7 + FldChr8 >= (g.MeasureString("單價", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("單價", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "單價"
                Else
                    If FldChr7 + FldChr8 >= (g.MeasureString("U/Price", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "U/Price"
                    Else
                        If FldChr7 + FldChr8 >= (g.MeasureString("PRICE", XFont).Width * 15 / 129.17118) Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "PRICE"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "Price"
                        End If
                    End If
                End If
            End If
        End If

        Range1 = "I" & RowTrn
        Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of the I:J pair gets style 9 instead of 1, matching column A's left edge,
        ' so the row is closed at both ends with the same style.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        ' Same pattern as the price column: the Chinese label is tried with four, two, one and no
        ' spaces, then "TOTAL", then "Total" without a test.
        If FldChr9 + FldChr10 >= (g.MeasureString("小    計", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("小    計", XFont).Height * 1.6
            oXL.Range(Range1).Value = "小    計"
        Else
            If FldChr9 + FldChr10 >= (g.MeasureString("小  計", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("小  計", XFont).Height * 1.6
                oXL.Range(Range1).Value = "小  計"
            Else
                If FldChr9 + FldChr10 >= (g.MeasureString("小 計", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("小 計", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "小 計"
                Else
                    If FldChr9 + FldChr10 >= (g.MeasureString("小計", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("小計", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "小計"
                    Else
                        If FldChr9 + FldChr10 >= (g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118) Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "TOTAL"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "Total"
                        End If
                    End If
                End If
            End If
        End If

        ' The page allowance drops by the height of a fixed sample string, not by the height of
        ' any label chosen above. For example, a measured height of 20 lowers PAGEREST by 32. Code
        ' that checks PAGEREST before writing further rows sees this reduction.
        PAGEREST = PAGEREST - g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6

    End Sub

End Class
