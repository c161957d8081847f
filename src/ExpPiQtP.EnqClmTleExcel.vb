' Writes one row of column titles into the Excel sheet held in oXL, on the row after RowTrn,
' filling columns A through J. For each column the method styles the cell, measures candidate
' captions with the shared Graphics g, and writes the first caption whose scaled width fits that
' column's width value, FldChr1 to FldChr10. The radio buttons OptNbr0 to OptNbr10 decide which
' number captions go in column B and whether column C is used. oXL, g, FONTSZ and the FldChr
' widths must be set before the call, and RowTrn and PAGEREST are changed as side effects.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only through form-level fields and returns nothing. Range1, Range2, XFont and Xsz are
    ''' scratch fields reused for each cell, so after the call they hold the values from the last
    ''' column pair, I:J.
    ''' </summary>
    Public Sub EnqClmTleExcel()
        XFont = New Font("標楷體", FONTSZ)
        ' RowTrn is advanced before anything is written, so the titles land one row below the last
        ' written row, and each call adds a new row.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' Alignment 3 and the border line styles 3 and 9 are numeric values passed straight to
        ' Excel. Only column A gets a left border, which closes the table's left side.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Column A captions are measured in Times New Roman even though the cell font was set to
        ' the CJK font above, so the fit test here follows the Latin font's metrics.
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        ' Every column uses this fit test: the measured width times 15 / 129.17118 must not exceed
        ' the column's width value. For example, a caption measuring 86.114 gives 86.114 * 15 /
        ' 129.17118 ≈ 10.0, so it is written only if FldChr1 is at least 10. The first candidate
        ' that fits wins.
        If FldChr1 >= g.MeasureString("序號", XFont).Width * 15 / 129.17118 Then
            ' Setting RowHeight on one cell sets the height of the whole row. Column D sets a
            ' height in every branch, so this 1.6-times height is always replaced later in the
            ' same call.
            oXL.Range(Range1).RowHeight = g.MeasureString("序號", XFont).Height * 1.6
            oXL.Range(Range1).Value = "序號"
        ElseIf FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec.", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Rec."
        Else
            ' The "#" fallback is written without a width check, so column A always gets a
            ' caption.
            oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.6
            oXL.Range(Range1).Value = "#"
        End If
        ' Chooses caption triples (CJK label, long English, short English) for the first number
        ' column, and for options 4 to 9 also for the second. The first checked option in this
        ' order wins. If none is checked, the NBRATLE and NBRBTLE fields keep whatever they held
        ' before.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
        Else
            If OptNbr1.Checked = True Then
                ' The CJK caption for the OEM number comes from ProSinMdl01.FldNbrChName, trimmed,
                ' rather than from a fixed string.
                NBRATLE1 = Trim(ProSinMdl01.FldNbrChName) : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            Else
                If OptNbr2.Checked = True Then
                    NBRATLE1 = "公司編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
                Else
                    If OptNbr3.Checked = True Then
                        NBRATLE1 = "工廠編號" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
                    Else
                        ' OptNbr10 blanks all three captions, so column B is styled but given an
                        ' empty caption.
                        If OptNbr10.Checked = True Then
                            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                        Else
                            ' Options 4 to 9 each pair two number kinds: the NBRA fields fill
                            ' column B and the NBRB fields fill column C.
                            If OptNbr4.Checked = True Then
                                NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
                                NBRBTLE1 = Trim(ProSinMdl01.FldNbrChName) : NBRBTLE2 = "OEM Number" : NBRBTLE3 = "Oem No."
                            Else
                                If OptNbr5.Checked = True Then
                                    NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
                                    NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
                                Else
                                    If OptNbr6.Checked = True Then
                                        NBRATLE1 = "參考編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
                                        NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
                                    Else
                                        If OptNbr7.Checked = True Then
                                            NBRATLE1 = Trim(ProSinMdl01.FldNbrChName) : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
                                            NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
                                        Else
                                            If OptNbr8.Checked = True Then
                                                NBRATLE1 = Trim(ProSinMdl01.FldNbrChName) : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
                                                NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
                                            Else
                                                If OptNbr9.Checked = True Then
                                                    NBRATLE1 = "公司編號" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
                                                    NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString(NBRATLE1, XFont)
        ' The CJK caption is tested against FldChr2 alone. Only the long English caption gets the
        ' extra allowance EaMLen.
        If FldChr2 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = NBRATLE1
        Else
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString(NBRATLE2, XFont)
            ' With FldChr2 = 8 and EaMLen = 3, a caption whose scaled width is up to 11 is
            ' accepted.
            If FldChr2 + EaMLen >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE2
            Else
                ' The short form is written without a width check, and the row height used here is
                ' the long English caption's height, measured just above.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is written only when the chosen option is one of 4 to 9, or when no option is
        ' checked. In that second case its captions are whatever NBRBTLE held from before.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And _
           OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString(NBRBTLE1, XFont)
            ' Unlike column B, column C's long English caption is tested against FldChr3 with no
            ' EaMLen allowance.
            If FldChr3 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                XFont = New Font("標楷體", FONTSZ)
                Xsz = g.MeasureString(NBRBTLE2, XFont)
                If FldChr3 >= Xsz.Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    ' As a last resort, the short form is written without a width check, using the
                    ' long form's height.
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        End If
        ' Column D goes from the description caption to the spaced short name, then to the
        ' unspaced name, which is written without a check.
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString("產品說明", XFont)
        If FldChr4 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "產品說明"
        Else
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString("品   名", XFont)
            If FldChr4 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "品   名"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "品名"
            End If
        End If
        ' E:F is merged so the caption spans two data columns. Its fit test uses FldChr5 +
        ' FldChr6, and the right border goes on F, the block's right edge.
        Range1 = "E" & RowTrn : Range2 = "F" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString("數    量", XFont)
        ' Captions get narrower by dropping spaces: first four spaces, then two, then none. The
        ' unspaced one is written without a check.
        If FldChr5 + FldChr6 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "數    量"
        Else
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString("數  量", XFont)
            If FldChr5 + FldChr6 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "數  量"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "數量"
            End If
        End If
        ' G:H is merged and tested against FldChr7 + FldChr8 in the same way as E:F.
        Range1 = "G" & RowTrn : Range2 = "H" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("標楷體", FONTSZ)
        Xsz = g.MeasureString("單    價", XFont)
        ' Variants with four, two, one and no spaces are tried in that order.
        If FldChr7 + FldChr8 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "單    價"
        Else
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString("單  價", XFont)
            If FldChr7 + FldChr8 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "單  價"
            Else
                XFont = New Font("標楷體", FONTSZ)
                Xsz = g.MeasureString("單 價", XFont)
                If FldChr7 + FldChr8 >= Xsz.Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "單 價"
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "單價"
                End If
            End If
        End If

        ' I:J is the last column pair. Its right edge uses line style 9, like the other outer
        ' edges, instead of the 3 used between columns.
        Range1 = "I" & RowTrn : Range2 = "J" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "標楷體"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New Font("標楷體", FONTSZ)
        ' Tries the combined packaging/volume/NW/GW caption first, then shorter packing captions
        ' with three, two, one and no spaces.
        Xsz = g.MeasureString("包裝/材積/NW/GW", XFont)
        If FldChr9 + FldChr10 >= Xsz.Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "包裝/材積/NW/GW"
        Else
            XFont = New Font("標楷體", FONTSZ)
            Xsz = g.MeasureString("包   裝", XFont)
            If FldChr9 + FldChr10 >= Xsz.Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "包   裝"
            Else
                XFont = New Font("標楷體", FONTSZ)
                Xsz = g.MeasureString("包  裝", XFont)
                If FldChr9 + FldChr10 >= Xsz.Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = "包  裝"
                Else
                    XFont = New Font("標楷體", FONTSZ)
                    Xsz = g.MeasureString("包 裝", XFont)
                    If FldChr9 + FldChr10 >= Xsz.Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = "包 裝"
                    Else
                        XFont = New Font("標楷體", FONTSZ)
                        Xsz = g.MeasureString("包裝", XFont)
                        If FldChr9 + FldChr10 >= Xsz.Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = "包裝"
                        Else
                            ' If even the unspaced caption does not fit, the cell is left empty
                            ' and no RowHeight is set, so the row keeps the height set for G:H.
                            oXL.Range(Range1).Value = ""
                        End If
                    End If
                End If
            End If
        End If
        ' PAGEREST is reduced by the height of the last caption measured for I:J, which can differ
        ' from the row height actually set. In the empty-cell case it is the height of the
        ' unspaced packing caption.
        PAGEREST = PAGEREST - Xsz.Height
    End Sub

End Class
