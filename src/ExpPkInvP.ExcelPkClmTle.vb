' Builds the heading row of a packing table in the Excel worksheet reached through oXL. It moves
' RowTrn down one row and fills cells A to K with column titles. Each cell gets the same font,
' alignment and border settings. The method then tries a list of title variants from longest to
' shortest and writes the first one whose scaled measured width fits that column's width value in
' FldChr1 to FldChr11. The titles for number columns C and D depend on which OptNbr option button
' is checked, and columns H to K are left out for the ADVFA print form. oXL, the Graphics g, Xsz,
' FONTSZ, the FldChr widths and RowTrn must be set before the call, and the method leaves RowTrn,
' PAGEREST, Range1, Range2 and the NBR title fields changed.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ExpPkInvP
    Inherits Form

    ''' <summary>
    ''' Everything here works through form-level fields rather than parameters. RowTrn must point at
    ''' the row above the heading, because the first step moves it down one row and every cell below
    ''' is addressed with that new row number.
    ''' </summary>
    Public Sub ExcelPkClmTle()

        ' XFont is given the same face, size and weight that each cell receives below: 10 point
        ' bold for case type RT, FONTSZ regular otherwise. The width tests therefore measure
        ' titles as they will appear in the sheet.
        If ProSinMdl01.CaseType = "RT" Then
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Bold)
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        End If

        ' The row moves down before any write. Range1 is rebuilt from this row number for every
        ' column, so if the increment were dropped the heading would overwrite the previous row.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' Every cell in the row gets alignment value 3 both horizontally and vertically and the
        ' same font as XFont. A font change in these cell settings must also be made to XFont
        ' above, or the fit tests will measure text in a different font from the one shown.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If ProSinMdl01.CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3


        ' Inner cells take line style 3 on their right edge, while tops, bottoms, this left edge
        ' and the right edge of K take style 9. Only column A draws the left frame of the row.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' This fit test is used for every title. The width from MeasureString in XFont is
        ' multiplied by 15 and divided by 129.17118, then compared with the column's FldChr value.
        ' For example, a title measuring 172.23 comes out at about 20.0, so it is written only
        ' when FldChr1 is at least 20. Otherwise the next, shorter variant is tried, and the last
        ' one is written without a test.
        If ProSinMdl01.CaseType = "RT" Then
            If FldChr1 >= (g.MeasureString("Packing No.", XFont).Width * 15 / 129.17118) Then
                ' The row height is the title's measured height times 1.6. RowHeight on a single
                ' cell sets the height of the whole row, so each later column overwrites this
                ' value. The row ends with the height chosen by the last cell written: K, or the
                ' merged F cell when the print form is ADVFA.
                oXL.Range(Range1).RowHeight = (g.MeasureString("Packing No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Packing No."
            ElseIf FldChr1 >= (g.MeasureString("Pkg No.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Pkg No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Pkg No."
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Pk No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Pk No."
            End If
        Else
            ' Outside case type RT this column uses a different pair of long titles, but both
            ' paths fall back to the same shortest title.
            If FldChr1 >= (g.MeasureString("Package No.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Package No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Package No."
            ElseIf FldChr1 >= (g.MeasureString("Pkge No.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Pkge No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Pkge No."
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Pk No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Pk No."
            End If
        End If
        ' Column B gets no left border of its own; its left edge is the right edge already drawn
        ' on column A.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If ProSinMdl01.CaseType = "RT" Then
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
        ' This column has four variants instead of three. The last one is a single character, used
        ' when even the lowercase short title does not fit FldChr2.
        If FldChr2 >= (g.MeasureString("Odr Rec.", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("Odr Rec.", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "Odr Rec."
        ElseIf FldChr2 >= (g.MeasureString("Rec", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("Rec", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "Rec"
        ElseIf FldChr2 >= (g.MeasureString("rec", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("rec", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "rec"
        Else
            oXL.Range(Range1).RowHeight = (g.MeasureString("#", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "#"
        End If
        ' The checked OptNbr option decides the three title variants for column C (NBRATLE1 to 3,
        ' longest first). For options 6 to 20 it also decides the variants for column D (NBRBTLE1
        ' to 3). The tests run in order, so if more than one option were checked, the
        ' lowest-numbered matching branch would win.
        If OptNbr0.Checked Then
            NBRATLE1 = "NEGO. NUMBER"
            NBRATLE2 = "Nego. NUMBER"
            NBRATLE3 = "Nego. No."
        ElseIf OptNbr1.Checked Then
            NBRATLE1 = "JALRINEX NUMBER"
            NBRATLE2 = "JALRINEX NO."
            NBRATLE3 = "jalrinex. No."
        ElseIf OptNbr2.Checked Then
            ' Options 2 to 5 take the long title from a field name held in ProSinMdl01, trimmed,
            ' and use its lowercase form as the second variant; only the third variant is fixed
            ' text. These options leave NBRBTLE1 to 3 untouched, which matches column D being
            ' skipped for them further down.
            NBRATLE1 = Trim$(ProSinMdl01.FldNbrEngName)
            NBRATLE2 = LCase$(Trim$(ProSinMdl01.FldNbrEngName))
            NBRATLE3 = "Item No."
        ElseIf OptNbr3.Checked Then
            NBRATLE1 = Trim$(ProSinMdl01.FldOurnbrEngName)
            NBRATLE2 = LCase$(Trim$(ProSinMdl01.FldOurnbrEngName))
            NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked Then
            NBRATLE1 = Trim$(ProSinMdl01.FldFctynbrEngName)
            NBRATLE2 = LCase$(Trim$(ProSinMdl01.FldFctynbrEngName))
            NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked Then
            NBRATLE1 = Trim$(ProSinMdl01.FldPinbrEngName)
            NBRATLE2 = LCase$(Trim$(ProSinMdl01.FldPinbrEngName))
            NBRATLE3 = "Cust. No."
        ElseIf OptNbr6.Checked Or OptNbr10.Checked Then
            If OptNbr6.Checked Then
                NBRATLE1 = "NEGO. NUMBER"
                NBRATLE2 = "Nego. NUMBER"
                NBRATLE3 = "Nego. No."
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
            ' Option 20 puts the same reference titles in both number columns.
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "REFERENCE NUMBER"
            NBRBTLE2 = "REF. NUMBER"
            NBRBTLE3 = "Ref. No."
        Else
            ' With no OptNbr option from 0 to 20 checked, column C's titles are emptied. The
            ' column D titles keep whatever values they held before this call.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        End If
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If ProSinMdl01.CaseType = "RT" Then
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
        ' Column C uses the titles chosen above. When none of the three fits FldChr3, the generic
        ' "No." is written instead.
        If FldChr3 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(NBRATLE1, XFont).Height * 1.6)
            oXL.Range(Range1).Value = NBRATLE1
        ElseIf FldChr3 >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(NBRATLE2, XFont).Height * 1.6)
            oXL.Range(Range1).Value = NBRATLE2
        ElseIf FldChr3 >= (g.MeasureString(NBRATLE3, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString(NBRATLE3, XFont).Height * 1.6)
            oXL.Range(Range1).Value = NBRATLE3
        Else
            oXL.Range(Range1).RowHeight = (g.MeasureString("No.", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "No."
        End If
        ' Column D is written only for options 6 to 20, or when no OptNbr option is checked at
        ' all. For option 21 and options 0 to 5 the cell is neither formatted nor filled, and the
        ' row still continues at column E.
        If Not (OptNbr21.Checked Or OptNbr0.Checked Or OptNbr1.Checked Or OptNbr2.Checked Or OptNbr3.Checked _
        Or OptNbr4.Checked Or OptNbr5.Checked) Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            If ProSinMdl01.CaseType = "RT" Then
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
            If FldChr4 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE1, XFont).Height * 1.6)
                oXL.Range(Range1).Value = NBRBTLE1
            ElseIf FldChr4 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE2, XFont).Height * 1.6)
                oXL.Range(Range1).Value = NBRBTLE2
            ElseIf FldChr4 >= (g.MeasureString(NBRBTLE3, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString(NBRBTLE3, XFont).Height * 1.6)
                oXL.Range(Range1).Value = NBRBTLE3
            Else
                ' When no column D title fits, the row height still comes from measuring "No.",
                ' but the cell is left blank, unlike column C, which writes "No.".
                oXL.Range(Range1).RowHeight = (g.MeasureString("No.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = ""
            End If
        End If
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If ProSinMdl01.CaseType = "RT" Then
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
        ' As with column D, a description column too narrow for every variant gets a blank cell
        ' rather than a short title.
        If FldChr5 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("DESCRIPTION", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "DESCRIPTION"
        ElseIf FldChr5 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("Description", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "Description"
        ElseIf FldChr5 >= (g.MeasureString("Des.", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("Des", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "Des"
        Else
            oXL.Range(Range1).RowHeight = (g.MeasureString("No.", XFont).Height * 1.6)
            oXL.Range(Range1).Value = ""
        End If
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        ' F and G are merged into one quantity cell. Formatting and the value go through the
        ' top-left cell F, while the right border is drawn on G so it lands on the outer edge of
        ' the merged area.
        oXL.Range(Range1, Range2).Merge()
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        If ProSinMdl01.CaseType = "RT" Then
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
        ' The fit test for the merged cell compares against FldChr6 plus FldChr7, the widths of
        ' both merged columns. For example, with FldChr6 = 6 and FldChr7 = 5 the available width
        ' is 11, so "QUANTITY" is written if its scaled width is at most 11.
        If FldChr6 + FldChr7 >= (g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("QUANTITY", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "QUANTITY"
        ElseIf FldChr6 + FldChr7 >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("Quantity", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "Quantity"
        ElseIf FldChr6 + FldChr7 >= (g.MeasureString("QT'Y", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = (g.MeasureString("QT'Y", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "QT'Y"
        Else
            oXL.Range(Range1).RowHeight = (g.MeasureString("Qty", XFont).Height * 1.6)
            oXL.Range(Range1).Value = "Qty"
        End If
        ' When PRTFORM is "ADVFA" the row ends at the merged quantity cell. Columns H to K are not
        ' written, but PAGEREST is still reduced for this row.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            If ProSinMdl01.CaseType = "RT" Then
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
            If FldChr8 >= (g.MeasureString("N.W./KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("N.W./KGS", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "N.W./KGS"
            ElseIf FldChr8 >= (g.MeasureString("NW/KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("NW/KGS", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "NW/KGS"
            ElseIf FldChr8 >= (g.MeasureString("Nw/Kgs", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Nw/Kgs", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Nw/Kgs"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Nw", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Nw"
            End If
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            If ProSinMdl01.CaseType = "RT" Then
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
            If FldChr9 >= (g.MeasureString("G.W./KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("G.W./KGS", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "G.W./KGS"
            ElseIf FldChr9 >= (g.MeasureString("GW/KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("GW/KGS", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "GW/KGS"
            ElseIf FldChr9 >= (g.MeasureString("Gw/Kgs", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Gw/Kgs", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Gw/Kgs"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Gw", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Gw"
            End If
            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            If ProSinMdl01.CaseType = "RT" Then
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
            ' Column J holds remarks only for case type RT with OptRmk0 checked; in every other
            ' case it is the measurement column.
            If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked Then
                If FldChr10 >= (g.MeasureString("REMARKS", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("REMARKS", XFont).Height * 1.6)
                    oXL.Range(Range1).Value = "REMARKS"
                ElseIf FldChr10 >= (g.MeasureString("Remarks", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("Remarks", XFont).Height * 1.6)
                    oXL.Range(Range1).Value = "Remarks"
                ElseIf FldChr10 >= (g.MeasureString("Remark", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("Remark", XFont).Height * 1.6)
                    oXL.Range(Range1).Value = "Remark"
                Else
                    oXL.Range(Range1).RowHeight = (g.MeasureString("Remrk", XFont).Height * 1.6)
                    oXL.Range(Range1).Value = "Remrk"
                End If
            Else
                ' The width test and row height always measure the CFT spelling. FRTCAC = "2" only
                ' swaps the written text to the CBM spelling with the same number of characters
                ' and the same case, so one fit decision serves both units.
                If FldChr10 >= (g.MeasureString("MEA/CFT", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("MEA/CFT", XFont).Height * 1.6)
                    If ExpTableStru.FRTCAC = "2" Then
                        oXL.Range(Range1).Value = "MEA/CBM"
                    Else
                        oXL.Range(Range1).Value = "MEA/CFT"
                    End If
                ElseIf FldChr10 >= (g.MeasureString("Mea/Cft", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("Mea/Cft", XFont).Height * 1.6)
                    If ExpTableStru.FRTCAC = "2" Then
                        oXL.Range(Range1).Value = "Mea/Cbm"
                    Else
                        oXL.Range(Range1).Value = "Mea/Cft"
                    End If
                ElseIf FldChr10 >= (g.MeasureString("mea/cft", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = (g.MeasureString("mea/cft", XFont).Height * 1.6)
                    If ExpTableStru.FRTCAC = "2" Then
                        oXL.Range(Range1).Value = "mea/cbm"
                    Else
                        oXL.Range(Range1).Value = "mea/cft"
                    End If
                Else
                    oXL.Range(Range1).RowHeight = (g.MeasureString("Cft", XFont).Height * 1.6)
                    If ExpTableStru.FRTCAC = "2" Then
                        oXL.Range(Range1).Value = "Cbm"
                    Else
                        oXL.Range(Range1).Value = "Cft"
                    End If
                End If
            End If
            ' Column K is the last cell written when the print form is not ADVFA, so its row
            ' height is the one the whole heading row keeps.
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            If ProSinMdl01.CaseType = "RT" Then
                oXL.Range(Range1).Font.Size = 10
                oXL.Range(Range1).Font.Bold = True
            Else
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
            End If
            oXL.Range(Range1).VerticalAlignment = 3
            ' As the last cell of the row, K takes style 9 on its right edge, like the other outer
            ' edges, rather than the style 3 used between inner cells.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Column K applies the same longest-first fit test to the order titles, using
            ' FldChr11, and falls back to a three-letter title.
            If FldChr11 >= (g.MeasureString("ORDER NO.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("ORDER NO.", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "ORDER NO."
            ElseIf FldChr11 >= (g.MeasureString("Order No.a", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Order No.a", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Order No."
            ElseIf FldChr11 >= (g.MeasureString("Order#", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = (g.MeasureString("Order#", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Order"
            Else
                oXL.Range(Range1).RowHeight = (g.MeasureString("Odr", XFont).Height * 1.6)
                oXL.Range(Range1).Value = "Odr"
            End If
        End If
        ' Takes one heading row out of the space left on the page. It uses Xsz and the same
        ' 1.6 factor as the row heights above, on both paths.
        PAGEREST = PAGEREST - (Xsz.Height * 1.6)

    End Sub

End Class
