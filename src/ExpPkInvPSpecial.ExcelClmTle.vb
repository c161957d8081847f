Imports Microsoft.Office.Interop.Excel.XlBordersIndex


Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Before this is called, oXL, g, FONTSZ, CaseType, RowTrn, PAGEREST and FldChr1 to FldChr10
    ''' must already be set, because every cell position, font and fit test reads them.
    ''' </summary>
    Public Sub ExcelClmTle()
        ' XFont gets the same face, size and weight that the cells get below, so the MeasureString
        ' widths are measured in the font the header is drawn in: size 10 bold for "RT", otherwise
        ' FONTSZ regular.
        If CaseType = "RT" Then
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10, System.Drawing.FontStyle.Bold)
        Else
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        End If

        ' The header takes the next free row, and every cell address below is built from this
        ' updated value.
        RowTrn = RowTrn + 1

        ' Each column repeats the same steps: centre the text, set the font to match XFont, draw
        ' the borders, then write the longest title that passes the fit test.
        Range1 = "A" & CStr(RowTrn)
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

        ' Each cell's right edge gets line style 3 and its top, bottom and (in column A only) left
        ' edges get style 9. Column A's left edge is the only left edge set, which closes the left
        ' side of the row.
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9
        ' Fit test: the text width in pixels from MeasureString is scaled by 15/129.17118 and
        ' compared with FldChr1. If "REC." is too wide, "Rec." is tried, and if neither fits the
        ' cell gets "#".
        If FldChr1 >= (g.MeasureString("REC.", XFont).Width * 15 / 129.17118) Then
            ' Setting RowHeight on a cell changes the height of its whole row, so each later
            ' column's assignment replaces this one and the last column written sets the final
            ' height.
            oXL.Range(Range1).RowHeight = g.MeasureString("REC", XFont).Height * 1.6
            oXL.Range(Range1).Value = "REC."

        ElseIf FldChr1 >= (g.MeasureString("Rec.", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Rec."

        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
            oXL.Range(Range1).Value = "#"

        End If

        ' Picks three forms of the column B title (NBRATLE1 to 3), usually from longest to
        ' shortest. Options 6 to 20 also pick a column C title (NBRBTLE1 to 3). The first checked
        ' option in this order wins.
        If OptNbr0.Checked Then
            NBRATLE1 = "NEGO. NUMBER"
            NBRATLE2 = "Nego. NUMBER"
            NBRATLE3 = "Nego. No."

        ElseIf OptNbr1.Checked Then
            NBRATLE1 = "JALRINEX NUMBER"
            NBRATLE2 = "JALRINEX NO."
            NBRATLE3 = "jalrinex. No."

        ElseIf OptNbr2.Checked Then
            ' For options 2 to 5 the first two forms come from the field name held in a form
            ' variable, trimmed, with the second one lowercased. Only the third, short form is a
            ' fixed label.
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
                ' In "RT" with OptRmk0 checked, option 6 puts the combined Nego/Oem title in
                ' column B, because column C is then taken over by "Remarks" below.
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

        ' This runs after the option chain, so in "RT" with OptRmk0 checked, "Remarks" replaces
        ' any column C title chosen above. Example: option 6 first sets NBRBTLE1 to "OEM NUMBER",
        ' and this block then changes it to "REMARKS".
        If CaseType = "RT" Then
            If OptRmk0.Checked Then
                NBRBTLE1 = "REMARKS"
                NBRBTLE2 = "Remarks"
                NBRBTLE3 = "Remarks"
            End If
        End If

        Range1 = "B" & CStr(RowTrn)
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

        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Column B uses the three NBRATLE forms with the same fit test against FldChr2. If all
        ' three are empty strings, the final branch writes an empty title.
        If FldChr2 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE1

        ElseIf FldChr2 >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE2

        Else
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE3

        End If

        ' Column C is written only when a two-number option (6 to 20) or no option is checked.
        ' Options 0 to 5 and 21 fill column B only and leave C blank, unless the "RT" remarks case
        ' below applies.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            Range1 = "C" & CStr(RowTrn)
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

            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
            ' Same cascade against FldChr3, using the column C titles set by the option chain or
            ' by the remarks override.
            If FldChr3 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE1

            ElseIf FldChr3 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE2

            Else
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE3

            End If

        Else
            ' With a single-number option, column C is still needed for "Remarks" in "RT" mode.
            ' The font here is fixed at size 10 bold because this branch only runs when CaseType
            ' is "RT".
            If CaseType = "RT" And OptRmk0.Checked = True Then
                Range1 = "C" & CStr(RowTrn)
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = True
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
                oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
                oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
                If FldChr3 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE1

                ElseIf FldChr3 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE2

                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE3

                End If

            End If

        End If

        Range1 = "D" & CStr(RowTrn)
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

        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Column D always holds a description title. Its last fallback, "Describe", is written
        ' without any width check.
        If FldChr4 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.6
            oXL.Range(Range1).Value = "DESCRIPTION"

        ElseIf FldChr4 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Description"

        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Describe", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Describe"

        End If

        ' Columns E and F are merged into one cell. The alignment, font and value are set through
        ' the top-left cell E, which Excel applies to the whole merged area.
        Range1 = "E" & CStr(RowTrn)
        Range2 = "F" & CStr(RowTrn)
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

        ' The right border is drawn on F, the right side of the merged block. Top and bottom
        ' borders cover both cells.
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' A merged cell is measured against the sum of its two columns' FldChr values, here
        ' FldChr5 + FldChr6.
        If FldChr5 + FldChr6 >= (g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.6
            oXL.Range(Range1).Value = "QUANTITY"

        ElseIf FldChr5 + FldChr6 >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Quantity"

        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.6
            oXL.Range(Range1).Value = "QT'Y"

        End If

        Range1 = "G" & CStr(RowTrn)
        Range2 = "H" & CStr(RowTrn)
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

        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Six forms are tried, from "UNIT PRICE" down to "Price". For example, if "UNIT PRICE"
        ' measures 258.34236 wide, the limit is 258.34236 * 15 / 129.17118 = 30. If FldChr7 +
        ' FldChr8 is 25, that form is skipped and the next one is tried.
        If FldChr7 + FldChr8 >= (g.MeasureString("UNIT PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("UNIT PRICE", XFont).Height * 1.6
            oXL.Range(Range1).Value = "UNIT PRICE"

        ElseIf FldChr7 + FldChr8 >= (g.MeasureString("Unit Price", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Unit Price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Unit Price"

        ElseIf FldChr7 + FldChr8 >= (g.MeasureString("U/PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/PRICE", XFont).Height * 1.6
            oXL.Range(Range1).Value = "U/PRICE"

        ElseIf FldChr7 + FldChr8 >= (g.MeasureString("U/Price", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("U/Price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "U/Price"

        ElseIf FldChr7 + FldChr8 >= (g.MeasureString("PRICE", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("PRICE", XFont).Height * 1.6
            oXL.Range(Range1).Value = "PRICE"

        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Price", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Price"
        End If

        Range1 = "I" & CStr(RowTrn)
        Range2 = "J" & CStr(RowTrn)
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

        ' Here the right edge uses style 9, the same as the top and bottom edges, while every
        ' earlier column ends with style 3. This closes the right side of the row.
        oXL.Range(Range2).Cells.Borders(xlEdgeRight).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Six total labels are tried against FldChr9 + FldChr10, from "SUB TOTAL" down to "Total",
        ' which is written with no width check.
        If FldChr9 + FldChr10 >= (g.MeasureString("SUB TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("SUB TOTAL", XFont).Height * 1.6
            oXL.Range(Range1).Value = "SUB TOTAL"

        ElseIf FldChr9 + FldChr10 >= (g.MeasureString("Sub Total", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Sob Total", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Sub Total"

        ElseIf FldChr9 + FldChr10 >= (g.MeasureString("S/TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("S/TOTAL", XFont).Height * 1.6
            oXL.Range(Range1).Value = "S/TOTAL"

        ElseIf FldChr9 + FldChr10 >= (g.MeasureString("S/Total", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("S/Total", XFont).Height * 1.6
            oXL.Range(Range1).Value = "S/Total"

        ElseIf FldChr9 + FldChr10 >= (g.MeasureString("TOTAL", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("TOTAL", XFont).Height * 1.6
            oXL.Range(Range1).Value = "TOTAL"

        Else
            oXL.Range(Range1).RowHeight = g.MeasureString("Total", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Total"
        End If

        ' The space left on the page is reduced by one header row, using a fixed sample string
        ' measured in XFont and the same 1.6 factor that was used for the row heights.
        PAGEREST = PAGEREST - (g.MeasureString("RECDESCRIPTIONSUBTOTAL", XFont).Height * 1.6)

    End Sub

End Class
