' Writes one header row of column titles into the Excel sheet held by oXL, one row below the
' current RowTrn. For each column it tries label variants from longest to shortest and writes the
' first whose measured width, scaled by 15/129.17118, does not exceed that column's FldChr width.
' Row heights come from the same measurement times 1.2. The number columns take their wording from
' whichever OptNbr radio option is checked, through the NBRATLE and NBRBTLE fields. It also
' replaces the shared XFont, advances RowTrn and reduces PAGEREST, so later rows build on these
' values.
Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Depends on oXL, g, FONTSZ, RowTrn and the FldChr widths being set before the call. On return
    ''' RowTrn points at the header row just written, which is what later row writers in the class
    ''' continue from.
    ''' </summary>
    Public Sub ExcelPkClmTleHks()
        ' Disposing the previous font before replacing it keeps repeated header rows, for example
        ' one per page, from piling up undisposed GDI font handles.
        If XFont IsNot Nothing Then XFont.Dispose()
        ' Measurement uses the same face and size that are then applied to each cell, so the text
        ' widths compared below track what Excel will render.
        XFont = New System.Drawing.Font("標楷體", FONTSZ)
        ' The increment comes first, so the header lands on the row after the last one used, and
        ' every column below reuses this RowTrn value.
        RowTrn = RowTrn + 1 : Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3 '置中
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '置中
        ' Column A gets a different right-edge style (3) from its other edges (9). Each inner
        ' column repeats this, so adjacent cells show the style-3 line between them.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Only column A sets a left edge, because it opens the row. The columns to its right rely
        ' on their neighbour's right edge for the separator.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Fit test: the text width in pixels times 15/129.17118 must not exceed FldChr1. For
        ' example, a measured width of 86.11 gives 86.11*15/129.17118 ≈ 10.0, so a FldChr1 of 10
        ' or more writes the full "Package No.".
        If FldChr1 >= (g.MeasureString("Package No.", XFont).Width * 15 / 129.17118) Then
            ' Setting RowHeight on one cell sets the whole row's height. Each later column
            ' overwrites it, so the last column written decides the final height.
            oXL.Range(Range1).RowHeight = g.MeasureString("Package No.", XFont).Height * 1.2
            oXL.Range(Range1).Value = "Package No."
        Else : If FldChr1 >= (g.MeasureString("Pkge No.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Pkge No.", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Pkge No."
            Else
                ' The shortest variant is written without a width test, so column A always gets
                ' some label even when FldChr1 is very small.
                oXL.Range(Range1).RowHeight = g.MeasureString("Pk No.", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Pk No."
            End If
        End If
        ' Each option sets a triplet of labels for column C, from full to medium to short. Options
        ' 6 to 19 also set the NBRB triplet used for column D. Options 0, 1 and 20 all give the
        ' reference-number wording.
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
            ' With no option checked, only the column C labels are cleared. Empty strings measure
            ' as zero width, so column C then takes an empty value on the first test.
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        End If
        ' Column B is skipped entirely; the number title goes in column C, with the same centring,
        ' font and border steps as column A.
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3 '置中
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '置中
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Cascade of four tries: NBRATLE1, then NBRATLE2, then NBRATLE3, then the literal "No.".
        ' Each try measures its own text and sets the row height from it.
        If FldChr3 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.2
            oXL.Range(Range1).Value = NBRATLE1
        Else : If FldChr3 >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRATLE2
            Else : If FldChr3 >= (g.MeasureString(NBRATLE3, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.2
                    oXL.Range(Range1).Value = NBRATLE3
                Else
                    ' The final "No." is written without a width check, mirroring the
                    ' unconditional last step of column A.
                    oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "No."
                End If
            End If
        End If
        ' Column D is written only when none of the single-number options (0 to 5 and 20) is
        ' checked. It is written for options 6 to 19, which fill the second label triplet, and
        ' also when no option is checked.
        If Not (OptNbr20.Checked Or OptNbr0.Checked Or OptNbr1.Checked Or OptNbr2.Checked Or OptNbr3.Checked Or OptNbr4.Checked Or OptNbr5.Checked) Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Same longest-first cascade as column C, tested against FldChr4 and the NBRB labels.
            If FldChr4 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.2
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                If FldChr4 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.2
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    If FldChr4 >= (g.MeasureString(NBRBTLE3, XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.2
                        oXL.Range(Range1).Value = NBRBTLE3
                    Else
                        ' In the narrowest case column D is cleared, but the row height is still
                        ' sized from the text "No.".
                        oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2
                        oXL.Range(Range1).Value = ""
                    End If
                End If
            End If
        End If
        ' Column E carries the description title. It is written in every layout, with the usual
        ' centring, font and top, bottom and right borders.
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3 '置中
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '置中
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Tries upper-case, then mixed-case, then abbreviated wording. If none fits, the cell gets
        ' an empty value and the row height is taken from "No.".
        If FldChr5 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.2
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else : If FldChr5 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Description"
            Else : If FldChr5 >= (g.MeasureString("Des.", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Des", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "Des"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.2
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        ' Quantity spans F and G. Range1 and Range2 are reused as the two corner addresses, and
        ' the merge comes before formatting so that the settings apply to the merged block.
        Range1 = "F" : Range2 = "G" : Range1 = Range1 & RowTrn : Range2 = Range2 & RowTrn
        oXL.Range(Range1, Range2).Merge() '如果是合併儲存格的話，就要把這行給加上去，否則程式會壞掉
        oXL.Range(Range1).HorizontalAlignment = 3 '置中
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3 '置中
        ' Only G gets the right edge, because it is the outer edge of the merged pair. Top and
        ' bottom are applied across both cells.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3  'Borders(xlInsideVertical)是豎線
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The available width for quantity is the sum of the two merged columns, FldChr6 +
        ' FldChr7, and it is tested against each label.
        If FldChr6 + FldChr7 >= (g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.2
            oXL.Range(Range1).Value = "QUANTITY"
        Else : If FldChr6 + FldChr7 >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.2
                oXL.Range(Range1).Value = "Quantity"
            Else : If FldChr6 + FldChr7 >= (g.MeasureString("QT'Y", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "QT'Y"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("Qty", XFont).Height * 1.2
                    ' "Qty" is the unconditional last step, so the merged quantity cell never
                    ' stays blank.
                    oXL.Range(Range1).Value = "Qty"
                End If
            End If
        End If
        '--------------
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            ' On the ADVFA form the header ends after quantity. Columns H to M are not written
            ' there.
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Net-weight title in H, tested against FldChr8 in four steps that end with an
            ' unconditional "Nw".
            If FldChr8 >= (g.MeasureString("N.W./KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("N.W./KGS", XFont).Height * 1.2
                oXL.Range(Range1).Value = "N.W./KGS"
            Else : If FldChr8 >= (g.MeasureString("NW/KGS", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("NW/KGS", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "NW/KGS"
                Else : If FldChr8 >= (g.MeasureString("Nw/Kgs", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Nw/Kgs", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Nw/Kgs"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Nw", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Nw"
                    End If
                End If
            End If
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            If FldChr9 >= (g.MeasureString("G.W./KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("G.W./KGS", XFont).Height * 1.2
                oXL.Range(Range1).Value = "G.W./KGS"
            Else : If FldChr9 >= (g.MeasureString("GW/KGS", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("GW/KGS", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "GW/KGS"
                Else : If FldChr9 >= (g.MeasureString("Gw/Kgs", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Gw/Kgs", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Gw/Kgs"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Gw", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Gw"
                    End If
                End If
            End If
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Measurement title in J, tested against FldChr10. The third step differs from the
            ' second only in letter case, so its measured width can differ slightly.
            If FldChr10 >= (g.MeasureString("MEA/CFT", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("MEA/CFT", XFont).Height * 1.2
                oXL.Range(Range1).Value = "MEA/CFT"
            Else : If FldChr10 >= (g.MeasureString("Mea/Cft", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Mea/Cft", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "Mea/Cft"
                Else : If FldChr10 >= (g.MeasureString("mea/cft", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("mea/cft", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "mea/cft"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Cft", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Cft"
                    End If
                End If
            End If
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Price title in K, tested against FldChr11, ending with an unconditional "Prc".
            If FldChr11 >= (g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * 1.2
                oXL.Range(Range1).Value = "U/PRICE"
            Else : If FldChr11 >= (g.MeasureString("U/Price", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "U/Price"
                Else : If FldChr11 >= (g.MeasureString("Price", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Price"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Prc", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Prc"
                    End If
                End If
            End If
            Range1 = "L" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3 'Borders(xlInsideVertical)是豎線
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Column L runs the same cascade, tested against FldChr11, and ends with "Ttl".
            If FldChr11 >= (g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * 1.2
                oXL.Range(Range1).Value = "S/TOTAL"
            Else : If FldChr11 >= (g.MeasureString("S/Total", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "S/Total"
                Else : If FldChr11 >= (g.MeasureString("Total", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Total"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Ttl", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "Ttl"
                    End If
                End If
            End If
            ' M is the last column of the full layout. It is the last to set RowHeight, so its
            ' chosen label fixes the final row height.
            Range1 = "M" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3 '置中
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3 '置中
            ' Unlike the inner columns, M uses style 9 on its right edge as well, matching the
            ' left edge of A so the row is closed on both sides.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' The maker title cascade is also tested against FldChr11, ending with an
            ' unconditional "fcty".
            If FldChr11 >= (g.MeasureString("MAKER", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("MAKER", XFont).Height * 1.2
                oXL.Range(Range1).Value = "MAKER"
            Else : If FldChr11 >= (g.MeasureString("Maker", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Maker", XFont).Height * 1.2
                    oXL.Range(Range1).Value = "Maker"
                Else : If FldChr11 >= (g.MeasureString("maker", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("maker", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "maker"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("fcty", XFont).Height * 1.2
                        oXL.Range(Range1).Value = "fcty"
                    End If
                End If
            End If
        End If
        ' The space taken by this row comes out of the remaining page space, using the same
        ' 1.2 factor as the row heights, in every layout.
        PAGEREST = PAGEREST - (Xsz.Height * 1.2)
        '----------------
    End Sub
End Class
