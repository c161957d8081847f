' Writes one heading row into the worksheet held by oXL and fills columns A to K with headings.
' For each column the code measures candidate headings with the Graphics object g and the shared
' font XFont. It scales the measured width into the units of the FldChr column-width fields and
' writes the first variant that fits, falling back to a short form. The headings for the two
' number columns, B and C, depend on which OptNbr option is checked and, in the RT case, on
' OptRmk0. RowTrn, XFont, g and oXL are shared form state that must be ready before the call, and
' PAGEREST is reduced by the height the row uses.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPkinvPB
    Inherits Form

    ''' <summary>
    ''' Builds the row at RowTrn + 1. Every column follows the same pattern: apply alignment, font
    ''' and border settings, then pick a heading by width. In the RT case cells are bold size 10,
    ''' otherwise regular at FONTSZ.
    ''' </summary>
    Public Sub ExcelClmTle()
        ' XFont is a shared field reused across calls, so the previous font is disposed before a
        ' new one replaces it. On the first call there is no font yet, and the Dispose is skipped.
        If XFont IsNot Nothing Then XFont.Dispose()
        ' The measuring font follows the cell font set below: bold size 10 for RT, regular FONTSZ
        ' otherwise. This way the width tests use the same face, size and weight as the cells.
        If CaseType = "RT" Then
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Bold)
        Else
            ' FONTSZ is passed straight to the Font constructor, which throws if the size is zero
            ' or negative.
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        End If
        ' RowTrn is left pointing at this heading row after the call.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column A is the only cell given a left edge. Top and bottom edges use one line style and
        ' right edges another, except for the final J:K block.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The measured width times 15 / 129.17118 gives the threshold in FldChr units. For
        ' example, a heading measuring about 86.11 gives 86.11 × 15 / 129.17118 ≈ 10.0, so any
        ' FldChr1 of 10 or more takes the upper-case form.
        If FldChr1 >= (g.MeasureString("REC.", XFont).Width * 15 / 129.17118) Then
            ' RowHeight applies to the whole row, so each later column overwrites it. The height
            ' set by the J:K block is the one that remains.
            oXL.Range(Range1).RowHeight = g.MeasureString("REC", XFont).Height * 1.6
            oXL.Range(Range1).Value = "REC."
        Else
            If FldChr1 >= (g.MeasureString("Rec.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Rec."
            Else
                ' When neither "REC." nor "Rec." fits, "#" is written without any width test, and
                ' the row height is still measured from "Rec".
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
                oXL.Range(Range1).Value = "#"
            End If
        End If
        ' NBRATLE1–3 hold the column B heading in three lengths, full to short, and NBRBTLE1–3 do
        ' the same for column C. Options 0 to 5 assign only the B headings. Options 6 to 13 pair a
        ' Nego. or JALRINEX heading with a second number kind, and 14 to 20 set both from fixed
        ' pairs.
        If OptNbr0.Checked Then
            NBRATLE1 = "NEGO. NUMBER"
            NBRATLE2 = "Nego. NUMBER"
            NBRATLE3 = "Nego. No."
        ElseIf OptNbr1.Checked Then
            NBRATLE1 = "JALRINEX NUMBER"
            NBRATLE2 = "JALRINEX NO."
            NBRATLE3 = "jalrinex. No."
        ElseIf OptNbr2.Checked Then
            ' For options 2 to 5 the full and medium headings come from the EngName fields,
            ' trimmed, with the medium one lower-cased. An empty name measures zero wide, so the
            ' first width test passes whenever FldChr2 is not negative, and a blank is written.
            NBRATLE1 = Trim(FldNbrEngName)
            NBRATLE2 = LCase(Trim(FldNbrEngName))
            NBRATLE3 = "Item No."
        ElseIf OptNbr3.Checked Then
            NBRATLE1 = Trim(FldOurnbrEngName)
            NBRATLE2 = LCase(Trim(FldOurnbrEngName))
            NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked Then
            NBRATLE1 = Trim(FldFctynbrEngName)
            NBRATLE2 = LCase(Trim(FldFctynbrEngName))
            NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked Then
            NBRATLE1 = Trim(FldPinbrEngName)
            NBRATLE2 = LCase(Trim(FldPinbrEngName))
            NBRATLE3 = "Cust. No."
        ElseIf OptNbr6.Checked Or OptNbr10.Checked Then
            If OptNbr6.Checked Then
                ' Only option 6 with RT and OptRmk0 combines Nego. and Oem into the column B
                ' heading. In that same case the Remarks override below replaces the OEM heading
                ' assigned here for column C.
                If CaseType = "RT" And OptRmk0.Checked = True Then
                    NBRATLE1 = "NEGO. NO./OEM NO."
                    NBRATLE2 = "Nego. No./Oem No."
                    NBRATLE3 = "Nego./Oem No."
                Else
                    NBRATLE1 = "NEGO. NUMBER"
                    NBRATLE2 = "Nego. NUMBER"
                    NBRATLE3 = "Nego. No."
                End If
            Else
                NBRATLE1 = "JALRINEX NUMBER"
                NBRATLE2 = "JALRINEX NO."
                NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "OEM NUMBER"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr7.Checked Or OptNbr11.Checked Then
            If OptNbr7.Checked Then
                NBRATLE1 = "NEGO. NUMBER"
                NBRATLE2 = "Nego. NUMBER"
                NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER"
                NBRATLE2 = "JALRINEX NO."
                NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked Or OptNbr12.Checked Then
            If OptNbr8.Checked Then
                NBRATLE1 = "NEGO. NUMBER"
                NBRATLE2 = "Nego. NUMBER"
                NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER"
                NBRATLE2 = "JALRINEX NO."
                NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked Or OptNbr13.Checked Then
            If OptNbr9.Checked Then
                NBRATLE1 = "NEGO. NUMBER"
                NBRATLE2 = "Nego. NUMBER"
                NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER"
                NBRATLE2 = "JALRINEX NO."
                NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Customer No."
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
            NBRBTLE3 = "Customer No."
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
            NBRBTLE3 = "Customer No."
        ElseIf OptNbr19.Checked Then
            NBRATLE1 = "MAKER NUMBER"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Customer No."
        ElseIf OptNbr20.Checked Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "REFERENCE NUMBER"
            NBRBTLE2 = "REF. NUMBER"
            NBRBTLE3 = "Ref. No."
        Else
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        End If
        ' In the RT case with OptRmk0 checked, column C's headings become Remarks whatever number
        ' option was chosen, overriding the assignments above.
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                NBRBTLE1 = "REMARKS"
                NBRBTLE2 = "Remarks"
                NBRBTLE3 = "Remarks"
            End If
        End If
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The full heading is tested against FldChr2 alone, but the medium one against FldChr2 +
        ' EaMLen, so the medium form gets extra room before the short form is used. The short form
        ' is written without any test.
        If FldChr2 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        Else
            If FldChr2 + EaMLen >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is written in the row's normal style only when none of OptNbr21 and OptNbr0 to
        ' OptNbr5 is checked. That covers the two-number options 6 to 20 or no checked option.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            If CaseType = "RT" Then
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = True
            Else
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
            End If
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Same three-step choice as column B, but both tests use FldChr3 with no extra
            ' allowance.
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
        Else
            ' For the single-number options 0 to 5 and 21, the C cell is left untouched when RT
            ' and OptRmk0 are both set. Otherwise it is written bold at size 10 regardless of
            ' FONTSZ. Its text comes from NBRBTLE1–3 as they already stand, since the selection
            ' above does not assign them for these options.
            If CaseType = "RT" And OptRmk0.Checked = True Then
                '--Nothing
            Else
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = True
                ' XFont is swapped for a bold size 10 font so the width tests match this cell's
                ' fixed style. The row font is kept in RowFont and restored afterwards, and only
                ' the temporary font is disposed.
                Dim RowFont As Font = XFont
                XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Bold)
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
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
                ' Restoring XFont is needed because columns D to K and the PAGEREST update below
                ' measure with it.
                XFont.Dispose()
                XFont = RowFont
            End If
        End If
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Column D and column E below both test against FldChr4.
        If FldChr4 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.6
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            If FldChr4 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Description"
            Else
                ' The short form "Describe" is written without a width test.
                oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Describe"
            End If
        End If
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        If FldChr4 >= (g.MeasureString("DESCRIPTION2", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION2", XFont).Height * 1.6
            oXL.Range(Range1).Value = "DESCRIPTION2"
        Else
            If FldChr4 >= (g.MeasureString("Description2", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description2", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Description2"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("Describe2", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Describe2"
            End If
        End If
        ' The quantity, unit price and total headings each span two merged cells, so the width
        ' compared is the sum of the two FldChr fields.
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        ' Value and font go to the left cell Range1, which the merged block shows. Top and bottom
        ' borders cover both cells, while the right edge is set on Range2 because that cell
        ' carries the block's right side.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' For example, if "QUANTITY" measured about 86.11 wide the threshold would be about 10.
        ' FldChr5 + FldChr6 of 6 + 5 = 11 would then write "QUANTITY", while 4 + 5 = 9 would move
        ' on to "Quantity".
        If FldChr5 + FldChr6 >= (g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.6
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            If FldChr5 + FldChr6 >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Quantity"
            Else
                oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.6
                oXL.Range(Range1).Value = "QT'Y"
            End If
        End If
        Range1 = "H" & RowTrn
        Range2 = "I" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The price heading steps through five width tests, from "UNIT PRICE" down to "PRICE".
        ' "Price" is written without a test when none of them fit.
        If FldChr7 + FldChr8 >= (g.MeasureString("UNIT PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("UNIT PRICE", XFont).Height * 1.6
            oXL.Range(Range1).Value = "UNIT PRICE"
        Else
            If FldChr7 + FldChr8 >= (g.MeasureString("Unit Price", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Unit Price", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Unit Price"
            Else
                If FldChr7 + FldChr8 >= (g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "U/PRICE"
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
        Range1 = "J" & RowTrn
        Range2 = "K" & RowTrn
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of the J:K block uses the same line style as its top and bottom, unlike
        ' the right edges of the columns before it.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The total heading follows the same five-test fallback as the price heading, from "SUB
        ' TOTAL" down to "TOTAL", ending with an untested "Total".
        If FldChr9 + FldChr10 >= (g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * 1.6
            oXL.Range(Range1).Value = "SUB TOTAL"
        Else
            If FldChr9 + FldChr10 >= (g.MeasureString("Sub Total", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Sob Total", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Sub Total"
            Else
                If FldChr9 + FldChr10 >= (g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "S/TOTAL"
                Else
                    If FldChr9 + FldChr10 >= (g.MeasureString("S/Total", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "S/Total"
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
        ' The height the row uses is measured once from a combined string with XFont, scaled by
        ' the same 1.6 factor, and subtracted from PAGEREST. For example, a measured height of 15
        ' removes 24. In the RT case XFont is bold size 10 here.
        PAGEREST = PAGEREST - (g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6)
    End Sub
End Class
