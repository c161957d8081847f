' Writes one header row of column titles into an Excel sheet through the interop object oXL, and
' for each column picks the longest variant of its title that fits that column's width. The widths
' come from the FldChr fields. The text is measured with the GDI+ graphics object g in XFont,
' which is set first so that the measurement matches the font put on the cells. The option buttons
' OptNbr0 to OptNbr21 and OptRmk0, together with CaseType, choose the number captions shown in
' columns B and C. RowTrn is advanced before anything is written and PAGEREST is reduced by one
' row height at the end, so oXL, g and the FldChr widths must be ready before the call.
Imports Microsoft.Office.Interop
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Columns A to J are filled from left to right. A, B, C and D are single cells, while E:F, G:H
    ''' and I:J are merged pairs whose width budget is the sum of their two FldChr values. Each cell
    ''' follows the same steps: font, centring, borders, then a cascade that tries captions from the
    ''' longest to the shortest and writes the first one that fits.
    ''' </summary>
    Public Sub ExcelClmTle()
        ' XFont must match the font applied to the cells below: size 10 bold in RT mode, otherwise
        ' size FONTSZ regular. Every fit test measures with XFont, so changing the cell font
        ' without changing XFont would choose captions for the wrong width.
        If CaseType = "RT" Then
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Bold)
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        End If
        ' The header goes on the row after the last row used. Every Range address below is built
        ' from this incremented value, so it must be advanced before any cell is touched.
        RowTrn = RowTrn + 1

        Range1 = "A" & RowTrn
        ' Alignment value 3 and border styles 3 and 9 are repeated for every header cell, so a
        ' change to the header's look must be made in each column block.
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
        ' The right edge gets style 3, while the bottom, top and left edges get style 9. Later
        ' columns set no left edge, so the row's left border comes only from column A.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' A caption is accepted when FldChr1 is at least its measured pixel width times 15 divided
        ' by 129.17118. For example, a measured width of 86.11 gives 86.11 × 15 / 129.17118 ≈
        ' 10.0, so FldChr1 must be 10 or more. If the test fails, the next, shorter variant is
        ' tried.
        If FldChr1 >= (g.MeasureString("REC.", _
                                          XFont).Width * 15 / 129.17118) Then
            ' RowHeight is the measured text height times 1.6. Every later column assigns
            ' RowHeight for this same row again, so the sheet keeps whatever the last written cell
            ' sets.
            oXL.Range(Range1).RowHeight = (g.MeasureString("REC", _
                                             XFont).Height * 1.6)
            oXL.Range(Range1).Value = "REC."
        Else
            If FldChr1 >= (g.MeasureString("Rec.", _
                                          XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Rec", _
                                                 XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Rec."
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Rec", _
                                              XFont).Height * 1.6)
                ' When neither form of the caption fits, a single "#" is written with no width
                ' test at all.
                oXL.Range(Range1).Value = "#"
            End If
        End If
        ' Fills the caption triples used by column B (NBRATLE1 to 3) and column C (NBRBTLE1 to 3):
        ' 1 is the full form, 2 a shorter or mixed-case form, 3 an abbreviation. OptNbr0 to
        ' OptNbr5 set only the B captions, since column C is skipped for those options further
        ' down unless RT mode with OptRmk0 supplies Remarks.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "NEGO. NUMBER"
            NBRATLE2 = "Nego. NUMBER"
            NBRATLE3 = "Nego. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "JALRINEX NUMBER"
            NBRATLE2 = "JALRINEX NO."
            NBRATLE3 = "jalrinex. No."
        ElseIf OptNbr2.Checked = True Then
            ' For OptNbr2 to OptNbr5, the full caption is the trimmed English name field, the
            ' second form is the same text lower-cased, and only the abbreviation is a fixed
            ' string.
            NBRATLE1 = Trim(FldNbrEngName)
            NBRATLE2 = LCase(Trim(FldNbrEngName))
            NBRATLE3 = "Item No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = Trim(FldOurnbrEngName)
            NBRATLE2 = LCase(Trim(FldOurnbrEngName))
            NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = Trim(FldFctynbrEngName)
            NBRATLE2 = LCase(Trim(FldFctynbrEngName))
            NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = Trim(FldPinbrEngName)
            NBRATLE2 = LCase(Trim(FldPinbrEngName))
            NBRATLE3 = "Cust. No."
        ElseIf OptNbr6.Checked = True Or OptNbr10.Checked = True Then
            If OptNbr6.Checked = True Then
                ' In RT mode with OptRmk0 checked, column B gets the combined Nego./Oem caption,
                ' because column C is overwritten with Remarks further down.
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
            ' These C captions still apply unless the RT/OptRmk0 block below replaces them with
            ' Remarks.
            NBRBTLE1 = "OEM NUMBER"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr7.Checked = True Or OptNbr11.Checked = True Then
            If OptNbr7.Checked = True Then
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
        ElseIf OptNbr8.Checked = True Or OptNbr12.Checked = True Then
            If OptNbr8.Checked = True Then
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
        ElseIf OptNbr9.Checked = True Or OptNbr13.Checked = True Then
            If OptNbr9.Checked = True Then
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
        ElseIf OptNbr14.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr15.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr16.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Customer No."
        ElseIf OptNbr17.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr18.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Customer No."
        ElseIf OptNbr19.Checked = True Then
            NBRATLE1 = "MAKER NUMBER"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER"
            NBRBTLE2 = "Customer Number"
            NBRBTLE3 = "Customer No."
        ElseIf OptNbr20.Checked = True Then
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
        ' In RT mode with OptRmk0 checked, column C is titled Remarks whichever number option is
        ' selected, overriding any C caption set above.
        If CaseType = "RT" Then
            If OptRmk0.Checked = True Then
                NBRBTLE1 = "REMARKS"
                NBRBTLE2 = "Remarks"
                NBRBTLE3 = "Remarks"
            End If
        End If
        ' Column B is formatted the same way as column A except that it sets no left border.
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
        ' Column B tests each label against FldChr2.
        If FldChr2 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(NBRATLE1, _
                                          XFont).Height * 1.6)
            oXL.Range(Range1).Value = NBRATLE1
        Else
            If FldChr2 >= (g.MeasureString(NBRATLE2, _
                                     XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(NBRATLE2, _
                                            XFont).Height * 1.6)
                oXL.Range(Range1).Value = NBRATLE2
            Else
                ' The abbreviation is written without a width test. In the fallback branch all
                ' three captions are empty, so the cell receives an empty string.
                oXL.Range(Range1).RowHeight = (g.MeasureString(NBRATLE3, _
                                             XFont).Height * 1.6)
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is formatted and titled here only when none of OptNbr21 and OptNbr0 to OptNbr5
        ' is checked, that is, for the two-number options 6 to 20 or when no option is checked at
        ' all. For the excluded options, the cell is written only in RT mode with OptRmk0, where
        ' it holds Remarks.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And _
           OptNbr1.Checked = False And OptNbr2.Checked = False And _
           OptNbr3.Checked = False And OptNbr4.Checked = False And _
           OptNbr5.Checked = False Then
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
            If FldChr3 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE1, _
                                              XFont).Height * 1.6)
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                If FldChr3 >= (g.MeasureString(NBRBTLE2, _
                                              XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE2, _
                                                  XFont).Height * 1.6)
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE3, _
                                                  XFont).Height * 1.6)
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        Else
            ' This branch always uses size 10 bold. That matches XFont, which is also 10 bold
            ' whenever CaseType is RT, so the width tests below stay consistent with the cell.
            If CaseType = "RT" And OptRmk0.Checked = True Then
                Range1 = "C" & RowTrn
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).VerticalAlignment = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
                If FldChr3 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE1, _
                       XFont).Height * 1.6)
                    oXL.Range(Range1).Value = NBRBTLE1
                Else
                    If FldChr3 >= (g.MeasureString(NBRBTLE2, _
                       XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE2, _
                           XFont).Height * 1.6)
                        oXL.Range(Range1).Value = NBRBTLE2
                    Else
                        oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE3, _
                           XFont).Height * 1.6)
                        oXL.Range(Range1).Value = NBRBTLE3
                    End If
                End If
            End If
        End If
        ' Column D always gets a description caption. Its last fallback, "Describe", is written
        ' without a width test.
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
        ' The fit test compares against FldChr4 alone, using the same 15 / 129.17118 scaling as
        ' the other columns.
        If FldChr4 >= (g.MeasureString("DESCRIPTION", _
                                       XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("DESCRIPTION", _
                                          XFont).Height * 1.6)
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            If FldChr4 >= (g.MeasureString("Description", _
                                         XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Description", _
                                              XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Description"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Describe", _
                                              XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Describe"
            End If
        End If
        ' E and F are merged into one cell. The font, alignment and value go to the top-left
        ' address E, while the right border is drawn on F so that it falls on the outer edge of
        ' the merged block.
        Range1 = "E" & RowTrn
        Range2 = "F" & RowTrn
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
        ' The merged cell's budget is FldChr5 plus FldChr6. For example, widths 6 and 5 give 11,
        ' which must be at least the scaled measured width of "QUANTITY" for that form to be used.
        If (FldChr5 + FldChr6) >= (g.MeasureString("QUANTITY", _
                                  XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("QUANTITY", _
                                         XFont).Height * 1.6)
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            If (FldChr5 + FldChr6) >= (g.MeasureString("Quantity", _
                                    XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Quantity", _
                                            XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Quantity"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("QT'Y", _
                                             XFont).Height * 1.6)
                oXL.Range(Range1).Value = "QT'Y"
            End If
        End If
        ' G and H are merged the same way as E and F, with the right border set on H.
        Range1 = "G" & RowTrn
        Range2 = "H" & RowTrn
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
        ' Unit price has the longest cascade: six candidates from "UNIT PRICE" down to "Price".
        ' Each is tested in the order written against FldChr7 plus FldChr8, the first that fits is
        ' written, and "Price" is written untested.
        If (FldChr7 + FldChr8) >= (g.MeasureString("UNIT PRICE", _
                                  XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("UNIT PRICE", _
                                         XFont).Height * 1.6)
            oXL.Range(Range1).Value = "UNIT PRICE"
        Else
            If (FldChr7 + FldChr8) >= (g.MeasureString("Unit Price", _
                                   XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Unit Price", _
                                              XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Unit Price"
            Else
                If (FldChr7 + FldChr8) >= (g.MeasureString("U/PRICE", _
                                       XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("U/PRICE", _
                                                   XFont).Height * 1.6)
                    oXL.Range(Range1).Value = "U/PRICE"
                Else
                    If (FldChr7 + FldChr8) >= (g.MeasureString("U/Price", _
                                          XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = (g.MeasureString("U/Price", _
                                                      XFont).Height * 1.6)
                        oXL.Range(Range1).Value = "U/Price"
                    Else
                        If (FldChr7 + FldChr8) >= (g.MeasureString("PRICE", _
                                             XFont).Width * 15 / 129.17118) Then
                            oXL.Range(Range1).RowHeight = (g.MeasureString("PRICE", _
                                                         XFont).Height * 1.6)
                            oXL.Range(Range1).Value = "PRICE"
                        Else
                            oXL.Range(Range1).RowHeight = (g.MeasureString("Price", _
                                                         XFont).Height * 1.6)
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

        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If

        oXL.Range(Range1).VerticalAlignment = 3
        ' The last column's right edge uses style 9, the same as its top and bottom edges, instead
        ' of the style 3 used between inner columns, so the row closes on the right with the outer
        ' border style.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Six total captions are tried from the longest to the shortest against FldChr9 plus
        ' FldChr10, ending with "Total", which is written without a test.
        If (FldChr9 + FldChr10) >= (g.MeasureString("SUB TOTAL", _
                                  XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("SUB TOTAL", _
                                         XFont).Height * 1.6)
            oXL.Range(Range1).Value = "SUB TOTAL"
        Else
            If (FldChr9 + FldChr10) >= (g.MeasureString("Sub Total", _
                                    XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Sob Total", _
                                               XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Sub Total"
            Else
                If (FldChr9 + FldChr10) >= (g.MeasureString("S/TOTAL", _
                                     XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("S/TOTAL", _
                                                  XFont).Height * 1.6)
                    oXL.Range(Range1).Value = "S/TOTAL"
                Else
                    If (FldChr9 + FldChr10) >= (g.MeasureString("S/Total", _
                                       XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = (g.MeasureString("S/Total", _
                                                      XFont).Height * 1.6)
                        oXL.Range(Range1).Value = "S/Total"
                    Else
                        If (FldChr9 + FldChr10) >= (g.MeasureString("TOTAL", _
                                             XFont).Width * 15 / 129.17118) Then
                            oXL.Range(Range1).RowHeight = (g.MeasureString("TOTAL", _
                                                        XFont).Height * 1.6)
                            oXL.Range(Range1).Value = "TOTAL"
                        Else
                            oXL.Range(Range1).RowHeight = (g.MeasureString("Total", _
                                                          XFont).Height * 1.6)
                            oXL.Range(Range1).Value = "Total"
                        End If
                    End If
                End If
            End If
        End If
        ' One row's worth of height is taken from the remaining page space. It is measured in
        ' XFont and scaled by 1.6 like the cell heights, rather than read back from the sheet's
        ' RowHeight.
        PAGEREST = PAGEREST - (g.MeasureString("RECDESCRIPTIONSUBTOTAL", _
                                                XFont).Height * 1.6)

    End Sub

End Class
