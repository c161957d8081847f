' Writes one column-title row into the sheet behind oXL. It uses either a Chinese layout
' (OptKind1, 標楷體, columns A to J) or an English layout (OptKind0, Times New Roman, columns A to
' K). For each column it tries candidate labels longest first: each label's MeasureString width,
' scaled, is compared with the column's width budget in the FldChr fields, and the first that fits
' is written, with the row height taken from a measured label. The captions for the number columns
' B and C come from the checked OptNbr option, through the shared NBRATLE and NBRBTLE fields.
' RowTrn is advanced before writing and the row's height is taken off PAGEREST at the end, so the
' caller sees both moved on.
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.Marshal
Partial Public Class ExpBackOdr
    Inherits System.Windows.Forms.Form
#Region "Column Title & Part"
    ''' <summary>
    ''' Reads oXL, g, FONTSZ, EaMLen, RowTrn, PAGEREST and the FldChr budgets without checking them,
    ''' so they must be ready before the call. The two layout blocks are separate If statements:
    ''' with neither option checked nothing is written and RowTrn and PAGEREST stay as they were,
    ''' and with both checked two header rows are written.
    ''' </summary>
    Sub ExcelClmTle()

        If OptKind1.Checked = True Then
            ' XFont is replaced twice and only the FONTSZ instance survives, so every measurement
            ' below uses the same family and size the cells are given. Each earlier instance is
            ' disposed before reassignment so its font handle is released at once.
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("標楷體", 11)
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("標楷體", FONTSZ)
            ' Incrementing first puts the header on the row after the last one written; every
            ' Range string below is built from this new value.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' Only column A gets a left edge, since each later column's left side is the previous
            ' column's right edge. Interior right edges use style 3, while the outer top, bottom
            ' and left edges use style 9.
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 '7=xlEdgeLeft
            ' Each fit test scales the measured width by 15/129.17118 to compare it with the
            ' budget. For example, a measured width of 129.17118 scales to 15, so the label fits
            ' only when FldChr1 is 15 or more. This first test measures 序號, writes Rec., and takes
            ' the height from REC.
            If FldChr1 >= g.MeasureString("序號", XFont).Width * 15 / 129.17118 Then
                ' Row height is the measured height times 15/19.627 times 1.6, so a measured
                ' height of 19.627 gives 15 × 1.6 = 24. RowHeight sets the height of the whole
                ' row, so each later column overwrites it and the last assignment in the row is
                ' the one that stays.
                oXL.Range(Range1).RowHeight = g.MeasureString("REC", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "Rec."
            Else
                If FldChr1 >= g.MeasureString("Rec", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "Rec"
                Else
                    ' The narrowest label is written without a fit test, so a column too narrow
                    ' even for # still receives it.
                    oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "#"
                End If
            End If
            ' The first checked option wins, tested in the order 0, 1, 2, 3, 10, 4, 5, 6, 7, 8, 9.
            ' Options 0 to 4 and 10 set only the column B captions, while 5 to 9 also fill the
            ' column C captions. If none is checked, both caption sets keep whatever an earlier
            ' call left in them.
            If OptNbr0.Checked = True Then
                NBRATLE1 = "原廠編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            Else
                If OptNbr1.Checked = True Then
                    NBRATLE1 = "公司編號" : NBRATLE2 = "OOR Number" : NBRATLE3 = "Our No."
                Else
                    If OptNbr2.Checked = True Then
                        NBRATLE1 = "工廠編號" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Fa No."
                    Else
                        If OptNbr3.Checked = True Then
                            ' Options 3 and 10 blank all three column B captions, so column B gets
                            ' an empty title whichever fit test passes.
                            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                        Else
                            If OptNbr10.Checked = True Then
                                NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                            Else

                                If OptNbr4.Checked = True Then
                                    NBRATLE1 = "客戶編號" : NBRATLE2 = "Cstm NUMBER" : NBRATLE3 = "P/I No."
                                Else
                                    If OptNbr5.Checked = True Then
                                        NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM NUMBER" : NBRATLE3 = "oem No."
                                        NBRBTLE1 = "公司編號" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
                                    Else
                                        If OptNbr6.Checked = True Then
                                            NBRATLE1 = "原廠編號" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
                                            NBRBTLE1 = "工廠編號" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
                                        Else
                                            If OptNbr7.Checked = True Then
                                                NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                                                NBRBTLE1 = "" : NBRBTLE2 = "" : NBRBTLE3 = ""
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    NBRATLE1 = "原廠編號" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
                                                    NBRBTLE1 = "客戶編號" : NBRBTLE2 = "Cstm Number" : NBRBTLE3 = "P/I No."
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        ' Option 9 gives only a first caption for each
                                                        ' column, so when that caption fails its fit test
                                                        ' the fallbacks write an empty string.
                                                        NBRATLE1 = "客戶編號" : NBRATLE2 = "" : NBRATLE3 = ""
                                                        NBRBTLE1 = "工廠編號" : NBRBTLE2 = "" : NBRBTLE3 = ""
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
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' Column B tries its three captions longest first. The first and third are tested
            ' against FldChr2 alone, and the third is written without a test when the second also
            ' fails.
            If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRATLE1
            Else
                ' Only the second caption gets the EaMLen allowance. For example, with FldChr2 =
                ' 10 and EaMLen = 3, a caption scaling to 12 fits here even though it would fail a
                ' plain FldChr2 test.
                If FldChr2 + EaMLen >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = NBRATLE2
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = NBRATLE3
                End If
            End If
            ' Column C is written only when none of options 10, 0, 1, 2, 3, 4 is checked. That
            ' happens either when one of options 5 to 9 filled NBRBTLE, or when no option is
            ' checked at all, in which case NBRBTLE values left from an earlier call are written.
            ' When skipped, column C gets no borders or value.
            If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "標楷體"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
                oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
                ' Unlike column B, all tests here use FldChr3 with no EaMLen allowance, and the
                ' third caption is written untested.
                If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = NBRBTLE1
                Else
                    If FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = NBRBTLE2
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 15 / 19.627 * 1.6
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
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' The thresholds are the widths of the English words DESCRIPTION and Description, but
            ' the cell receives Chinese labels. The choice therefore depends on whether the budget
            ' clears those English widths, not on the width of the label actually written.
            If FldChr4 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("產品說明", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "產品說明"
            Else
                If FldChr4 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("品 名", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "品 名"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("品名", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "品名"
                End If
            End If
            Range1 = "E" & RowTrn
            Range2 = "F" & RowTrn
            ' Quantity fills the merged pair E:F, so its budget is FldChr5 + FldChr6. Value and
            ' alignment go to E, the top-left cell of the merge. The right border goes on F, the
            ' outer right edge of the block, while top and bottom borders span both cells.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' The first label pads its two characters with four spaces, and the test measures the
            ' padded string, so the padding counts against the budget. The height for this choice
            ' is taken from the measured QUANTITY.
            If FldChr5 + FldChr6 >= g.MeasureString("數    量", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "數    量"
            Else
                If FldChr5 + FldChr6 >= g.MeasureString("數 量", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("數 量", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "數 量"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("數量", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "數量"
                End If
            End If
            Range1 = "G" & RowTrn
            Range2 = "H" & RowTrn
            ' The price pair G:H follows the same merge pattern with budget FldChr7 + FldChr8. Its
            ' four candidates go from padded to single-spaced to unspaced, and prc is written
            ' untested when none fits.
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            If FldChr7 + FldChr8 >= g.MeasureString("單    價", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("單    價", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "單    價"
            Else
                If FldChr7 + FldChr8 >= g.MeasureString("單 價", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("單 價", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "單 價"
                Else
                    If FldChr7 + FldChr8 >= g.MeasureString("單價", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("單價", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "單價"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("prc", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "prc"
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
            ' I:J is the last column of this layout, so its right edge gets style 9 to match the
            ' outer top, bottom and left edges instead of the style-3 interior separators.
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 9 '10=xlEdgeRight
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' The same four-step narrowing applies to budget FldChr9 + FldChr10, ending with the
            ' single character 廠 written untested.
            If FldChr9 + FldChr10 >= g.MeasureString("工廠代碼", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("工廠代碼", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "工廠代碼"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("工 廠", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("工 廠", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "工 廠"
                Else
                    If FldChr9 + FldChr10 >= g.MeasureString("工廠", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("工廠", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "工廠"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("廠", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "廠"
                    End If
                End If
            End If
            ' The header's height is taken off PAGEREST with the same height formula as RowHeight,
            ' but measured on a fixed sample string that mixes CJK and Latin letters. The
            ' deduction is therefore the same whichever captions were written.
            PAGEREST = PAGEREST - (g.MeasureString("工廠代碼TOTHAWXYL", XFont).Height * 15 / 19.627 * 1.6)
        End If
        ' The English layout mirrors the Chinese block with Times New Roman, but the I:J pair gets
        ' total captions and an extra column K carries the maker captions.
        If OptKind0.Checked = True Then
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", 11)
            If XFont IsNot Nothing Then XFont.Dispose()
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            oXL.Range(Range1).Cells.Borders(7).LineStyle = 9 '7=xlEdgeLeft
            ' Here the first test measures the label REC. that is written, and the height comes
            ' from REC without the period.
            If FldChr1 >= g.MeasureString("REC.", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("REC", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "REC."
            Else
                If FldChr1 >= g.MeasureString("Rec.", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "Rec."
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "#"
                End If
            End If
            ' The option order and blank cases match the Chinese block; only the first caption of
            ' each set differs, using English abbreviations.
            If OptNbr0.Checked = True Then
                NBRATLE1 = "OEM NO." : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            Else
                If OptNbr1.Checked = True Then
                    NBRATLE1 = "OUR NO." : NBRATLE2 = "OOR Number" : NBRATLE3 = "Our No."
                Else
                    If OptNbr2.Checked = True Then
                        NBRATLE1 = "MAKER NO." : NBRATLE2 = "Maker Number" : NBRATLE3 = "Fa No."
                    Else
                        If OptNbr3.Checked = True Then
                            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                        Else
                            If OptNbr10.Checked = True Then
                                NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                            Else
                                If OptNbr4.Checked = True Then
                                    NBRATLE1 = "CUSTOM NO." : NBRATLE2 = "Cstm NUMBER" : NBRATLE3 = "P/I No."
                                Else
                                    If OptNbr5.Checked = True Then
                                        NBRATLE1 = "OEM NO." : NBRATLE2 = "OEM NUMBER" : NBRATLE3 = "oem No."
                                        NBRBTLE1 = "OUR NO." : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
                                    Else
                                        If OptNbr6.Checked = True Then
                                            NBRATLE1 = "OEM NO." : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
                                            NBRBTLE1 = "MAKER NO." : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
                                        Else
                                            If OptNbr7.Checked = True Then
                                                NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
                                                NBRBTLE1 = "" : NBRBTLE2 = "" : NBRBTLE3 = ""
                                            Else
                                                If OptNbr8.Checked = True Then
                                                    NBRATLE1 = "OEM NO." : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
                                                    NBRBTLE1 = "CUSTOM NO." : NBRBTLE2 = "Cstm Number" : NBRBTLE3 = "P/I No."
                                                Else
                                                    If OptNbr9.Checked = True Then
                                                        NBRATLE1 = "CUSTOM NO." : NBRATLE2 = "" : NBRATLE3 = ""
                                                        NBRBTLE1 = "MAKER NO." : NBRBTLE2 = "" : NBRBTLE3 = ""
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
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            If FldChr2 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = NBRATLE1
            Else
                If FldChr2 + EaMLen >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = NBRATLE2
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = NBRATLE3
                End If
            End If
            ' The same gate as the Chinese block decides whether column C is written, including
            ' the case where no option is checked and older NBRBTLE values are used.
            If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False Then
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
                oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
                If FldChr3 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = NBRBTLE1
                Else
                    If FldChr3 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = NBRBTLE2
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = NBRBTLE3
                    End If
                End If
            End If
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' Unlike the Chinese block, the measured string, the height source and the written
            ' label are the same word in each step.
            If FldChr4 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "DESCRIPTION"
            Else
                If FldChr4 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "Description"
                Else
                    ' Descrip is the narrowest form and is written without a fit test.
                    oXL.Range(Range1).RowHeight = g.MeasureString("Descrip", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "Descrip"
                End If
            End If
            Range1 = "E" & RowTrn
            Range2 = "F" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            If FldChr5 + FldChr6 >= g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "QUANTITY"
            Else
                ' The apostrophe in QT'Y is part of the measured and written text.
                If FldChr5 + FldChr6 >= g.MeasureString("QT'Y", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "QT'Y"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("qty", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "qty"
                End If
            End If
            Range1 = "G" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            If FldChr7 + FldChr8 >= g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "U/PRICE"
            Else
                If FldChr7 + FldChr8 >= g.MeasureString("PRICE", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "PRICE"
                Else
                    If FldChr7 + FldChr8 >= g.MeasureString("PRC", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("PRC", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "PRC"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("prc", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "prc"
                    End If
                End If
            End If
            Range1 = "I" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            ' In this layout I:J is not the last column, so its right edge uses the interior style
            ' 3; K below closes the row with style 9.
            oXL.Range(Range2).Cells.Borders(10).LineStyle = 3 '10=xlEdgeRight
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            ' Five captions are tried in order of shrinking width.
            If FldChr9 + FldChr10 >= g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "SUB TOTAL"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "S/TOTAL"
                Else
                    If FldChr9 + FldChr10 >= g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "TOTAL"
                    Else
                        If FldChr9 + FldChr10 >= g.MeasureString("Total", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 15 / 19.627 * 1.6
                            oXL.Range(Range1).Value = "Total"
                        Else
                            If FldChr9 + FldChr10 >= g.MeasureString("Ttl", XFont).Width * 15 / 129.17118 Then
                                oXL.Range(Range1).RowHeight = g.MeasureString("Ttl", XFont).Height * 15 / 19.627 * 1.6
                                oXL.Range(Range1).Value = "Ttl"
                            Else
                                ' When even Ttl does not fit, the cell is left empty and RowHeight
                                ' is not set here, so the row keeps the height assigned by the G:H
                                ' price pair.
                                oXL.Range(Range1).Value = ""
                            End If
                        End If
                    End If
                End If
            End If
            ' K has no budget field of its own. Its fit tests reuse FldChr9 + FldChr10, the same
            ' total as the I:J pair, so K and I:J pass or fail against the same budget.
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 9 '10=xlEdgeRight
            ' Range2 still holds column J here, so these top and bottom borders are drawn across
            ' J:K rather than on K alone.
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 9 '9=xlEdgeBottom
            oXL.Range(Range1, Range2).Cells.Borders(8).LineStyle = 9 '8=xlEdgeTop
            If FldChr9 + FldChr10 >= g.MeasureString("MAKER", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("MAKER", XFont).Height * 15 / 19.627 * 1.6
                oXL.Range(Range1).Value = "MAKER"
            Else
                If FldChr9 + FldChr10 >= g.MeasureString("Maker", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Maker", XFont).Height * 15 / 19.627 * 1.6
                    oXL.Range(Range1).Value = "Maker"
                Else
                    If FldChr9 + FldChr10 >= g.MeasureString("maker", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("maker", XFont).Height * 15 / 19.627 * 1.6
                        oXL.Range(Range1).Value = "maker"
                    Else
                        If FldChr9 + FldChr10 >= g.MeasureString("fcty", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("fcty", XFont).Height * 15 / 19.627 * 1.6
                            oXL.Range(Range1).Value = "fcty"
                        Else
                            ' An empty label leaves RowHeight untouched, so the row keeps the
                            ' height set by I:J or an earlier column.
                            oXL.Range(Range1).Value = ""
                        End If
                    End If
                End If
            End If
            ' The header's height is deducted from PAGEREST using a fixed Latin sample measured in
            ' Times New Roman at FONTSZ, independent of which captions fit.
            PAGEREST = PAGEREST - (g.MeasureString("TOTHAWXYL", XFont).Height * 15 / 19.627 * 1.6)
        End If
    End Sub
#End Region
End Class
