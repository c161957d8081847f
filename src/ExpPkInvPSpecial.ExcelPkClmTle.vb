' Builds the header row of an Excel packing table, filling columns A to K of the row after RowTrn
' through the shared oXL object. Each column that is written follows one pattern: it sets
' alignment, font and borders on the cell named by Range1. It then walks a list of candidate
' labels from widest to narrowest, measures each with g in XFont, and writes the first whose
' scaled width fits that column's FldChr value. The labels for the number columns C and D are
' first picked from the checked OptNbr options into the NBRATLE and NBRBTLE fields, so that
' selection has to run before those two columns are written. Columns F and G are merged into one
' quantity cell, H to K are skipped when PRTFORM is "ADVFA", and the method ends by reducing
' PAGEREST.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the table's header row on the row after RowTrn. For each column it tries labels from
    ''' longest to shortest and writes the first one whose scaled measured width fits that column's
    ''' FldChr value. The last label is written without a width test.
    ''' </summary>
    Public Sub ExcelPkClmTle()
        If ProSinMdl01.CaseType = "RT" Then
            ' XFont has to match the font the cells get below (size 10 bold for "RT", otherwise
            ' FONTSZ regular). Otherwise the widths measured with g would not match what Excel
            ' draws.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 10, FontStyle.Bold)
        Else
            ' FONTSZ feeds both this font and every cell's Font.Size below. This Font constructor
            ' takes its size in points, the same unit as Excel's Font.Size, so a FONTSZ of 9 gives
            ' the measured text and the drawn text the same size.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        End If
        ' RowTrn is moved on before anything is written and is left pointing at the header row
        ' when this returns.
        RowTrn = RowTrn + 1
        ' Range1 is one shared field reused as the address of each column in turn. Every block
        ' must reassign it before formatting, or it would restyle the previous column's cell. For
        ' example, RowTrn 7 gives "A7" here, then "B7", "C7" and so on.
        Range1 = "A" & RowTrn
        ' Each cell gets its alignment, font, borders and label set one property at a time. The
        ' same sequence is repeated for every column, so a change to the header style has to be
        ' made in each block.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        ' Bold is set on for "RT" and set off explicitly otherwise. Either way, the cell's weight
        ' is decided here rather than left from whatever formatting the sheet already had.
        If ProSinMdl01.CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge and the top/bottom edges use two different line-style values. The right
        ' edge of each cell serves as the divider between it and the next column.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        ' Top and bottom edges are set on every cell written in this row, so together they form
        ' the row's upper and lower rule across the whole header.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' Only column A gets a left edge. Each later column relies on its left neighbour's right
        ' edge, so column order A to K matters.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Only column A changes its candidate labels by case type. Every other column tries the
        ' same strings in both cases, and only the font used for measuring and drawing differs.
        If ProSinMdl01.CaseType = "RT" Then
            ' The measured width is scaled by 15 / 129.17118 before it is compared with FldChr1. A
            ' label measuring 129.17118 needs FldChr1 >= 15, and one measuring 86.11 needs about
            ' 10.
            If FldChr1 >= (g.MeasureString("Packing No.", XFont).Width * 15 / 129.17118) Then
                ' RowHeight applies to the whole row, so each column overwrites it. The last
                ' column written (K, or F when PRTFORM is "ADVFA") decides the final height. For
                ' example, a text height of 15 gives 24.
                oXL.Range(Range1).RowHeight = g.MeasureString("Packing No.", XFont).Height * 1.6
                ' The test is ">=", so a label whose scaled width equals FldChr1 exactly is still
                ' accepted.
                oXL.Range(Range1).Value = "Packing No."
            Else
                ' This second candidate is reached only when "Packing No." was too wide. Because
                ' each fallback is shorter, the chain stops at the first label that fits.
                If FldChr1 >= (g.MeasureString("Pkg No.", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pkg No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pkg No."
                Else
                    ' The last candidate is written without a width test, so column A always
                    ' receives some label even when FldChr1 is smaller than its scaled width.
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pk No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pk No."
                End If
            End If
        Else
            ' In the non-"RT" case the widest label is "Package No.", measured in the regular
            ' FONTSZ font instead of the bold size-10 one.
            If FldChr1 >= (g.MeasureString("Package No.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Package No.", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Package No."
            Else
                If FldChr1 >= (g.MeasureString("Pkge No.", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pkge No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pkge No."
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pk No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pk No."
                End If
            End If

        End If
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
        ' Column B tests against FldChr2 with four candidates. "Rec" and "rec" differ only in
        ' case, so the lowercase form can pass when the capitalised one is just too wide.
        If FldChr2 >= (g.MeasureString("Odr Rec.", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Odr Rec.", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Odr Rec."
        Else
            If FldChr2 >= (g.MeasureString("Rec", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Rec"
            Else
                If FldChr2 >= (g.MeasureString("rec", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("rec", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "rec"
                Else
                    ' "#" is the final fallback for column B and, like the other last candidates,
                    ' is written without any width test.
                    oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "#"
                End If
            End If
        End If
        ' The first checked option in this chain wins. Options that are not listed here, such as
        ' OptNbr21, fall to the Else branch.
        If OptNbr0.Checked = True Then
            ' Each option sets three labels, widest first, for column C's fallback chain. The
            ' chain reads NBRATLE1 to NBRATLE3 in that order, so the order of the three
            ' assignments matters.
            NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
        ElseIf OptNbr2.Checked = True Then
            ' The field's own name is tried first as trimmed, then the same text in lower case,
            ' then a fixed short label.
            NBRATLE1 = Trim(ProSinMdl01.FldNbrEngName) : NBRATLE2 = LCase(Trim(ProSinMdl01.FldNbrEngName)) : NBRATLE3 = "Item No."
        ElseIf OptNbr3.Checked = True Then
            ' The same pattern as OptNbr2: the configured field name is tried as is, then in lower
            ' case, then a fixed short label.
            NBRATLE1 = Trim(ProSinMdl01.FldOurNbrEngName) : NBRATLE2 = LCase(Trim(ProSinMdl01.FldOurNbrEngName)) : NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldFctyNbrEngName) : NBRATLE2 = LCase(Trim(ProSinMdl01.FldFctyNbrEngName)) : NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = Trim(ProSinMdl01.FldPiNbrEngName) : NBRATLE2 = LCase(Trim(ProSinMdl01.FldPiNbrEngName)) : NBRATLE3 = "Cust. No."
        ElseIf OptNbr6.Checked = True Or OptNbr10.Checked = True Then
            ' Inside a paired branch, the lower option number (OptNbr6 to OptNbr9) gives the
            ' "NEGO" labels for column C and the higher one (OptNbr10 to OptNbr13) gives the
            ' "JALRINEX" labels. The pair shares the same second-column labels.
            If OptNbr6.Checked = True Then
                NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
            End If
            ' NBRBTLE1 to NBRBTLE3 are assigned only in the paired branches, OptNbr6 to OptNbr20.
            ' These are the options that print a second number column in D.
            NBRBTLE1 = "OEM NUMBER" : NBRBTLE2 = "OEM Number" : NBRBTLE3 = "Oem No."
        ElseIf OptNbr7.Checked = True Or OptNbr11.Checked = True Then
            If OptNbr7.Checked = True Then
                NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Or OptNbr12.Checked = True Then
            If OptNbr8.Checked = True Then
                NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Or OptNbr13.Checked = True Then
            If OptNbr9.Checked = True Then
                NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
            End If
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr14.Checked Then
            ' OptNbr14 to OptNbr19 each pair two of the fixed families directly, without "NEGO" or
            ' "JALRINEX". Here, for example, column C shows the OEM number and column D shows our
            ' number.
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr15.Checked Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr16.Checked Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr17.Checked Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr18.Checked Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr19.Checked Then
            NBRATLE1 = "MAKER NUMBER" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr20.Checked Then
            ' OptNbr20 puts the same reference labels in both C and D, so the two columns fit-test
            ' identical strings, each against its own width.
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "REFERENCE NUMBER" : NBRBTLE2 = "REF. NUMBER" : NBRBTLE3 = "Ref. No."
        Else
            ' Only the first-number labels are cleared here. The second-number labels keep
            ' whatever they already held.
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        End If

        ' Column C is written whatever option is checked. Its label comes only from the NBRATLE
        ' fields set just above.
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
        ' Column C picks its label from the NBRATLE set chosen above. "No." is written when none
        ' of the three fits.
        If FldChr3 >= (g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        Else
            If FldChr3 >= (g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRATLE2
            Else
                If FldChr3 >= (g.MeasureString(NBRATLE3, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRATLE3
                Else
                    ' "No." ends column C's chain untested, so C always shows a label even when
                    ' all three option-specific labels are too wide.
                    oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "No."
                End If
            End If
        End If

        ' Column D is written for the paired options and whenever none of the options tested here
        ' is checked. When OptNbr21 or any of OptNbr0 to OptNbr5 is checked, D is left untouched.
        If Not OptNbr21.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked _
            And Not OptNbr2.Checked And Not OptNbr3.Checked And Not OptNbr4.Checked _
            And Not OptNbr5.Checked Then
            ' Column D uses FldChr4 and the NBRBTLE labels. It repeats the same formatting
            ' sequence as the other single columns.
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
            ' The first second-number label that fits FldChr4 is written. The candidates are
            ' tested in the order NBRBTLE1, NBRBTLE2, NBRBTLE3.
            If FldChr4 >= (g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                If FldChr4 >= (g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    If FldChr4 >= (g.MeasureString(NBRBTLE3, XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.6
                        oXL.Range(Range1).Value = NBRBTLE3
                    Else
                        ' When nothing fits, the cell is left empty, but the row is still sized by
                        ' the height of "No.".
                        oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.6
                        oXL.Range(Range1).Value = ""
                    End If
                End If
            End If
        End If

        ' Column E holds the description heading and is tested against FldChr5. When it is too
        ' narrow for the final short candidate, unlike A to C, it is left empty.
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
        If FldChr5 >= (g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118) Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.6
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            If FldChr5 >= (g.MeasureString("Description", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Description"
            Else
                If FldChr5 >= (g.MeasureString("Des.", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Des", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Des"
                Else
                    ' Same as column D: an empty cell, with the row sized by "No.".
                    oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        ' Range2 is used only for the quantity block. Once F and G are merged, F's address refers
        ' to the merged cell for formatting and value.
        Range1 = "F" & RowTrn
        Range2 = "G" & RowTrn
        ' F and G are merged before formatting. Settings applied through F then cover the merged
        ' block, and the right edge is drawn on G, the block's right side.
        oXL.Range(Range1, Range2).Merge()
        ' These writes go through F after the merge, so they style the whole F:G cell.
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
        ' The right edge is set on G rather than F, because G is the right side of the merged
        ' block and F's own right edge is now inside it.
        oXL.Range(Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' The quantity label spans the merged F:G block, so it is tested against FldChr6 +
        ' FldChr7.
        If FldChr6 + FldChr7 >= (g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118) Then
            ' For example, with FldChr6 6 and FldChr7 5, the sum 11 is compared with each scaled
            ' label width. "QUANTITY" is written only if its scaled width is 11 or less.
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.6
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            If FldChr6 + FldChr7 >= (g.MeasureString("Quantity", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Quantity"
            Else
                If FldChr6 + FldChr7 >= (g.MeasureString("QT'Y", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.6
                    ' The apostrophe is not the first character, so Excel keeps it as part of the
                    ' cell text.
                    oXL.Range(Range1).Value = "QT'Y"
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("Qty", XFont).Height * 1.6
                    ' "Qty" is written untested as the last quantity label, so the merged cell is
                    ' never left blank.
                    oXL.Range(Range1).Value = "Qty"
                End If
            End If
        End If
        ' When PRTFORM is "ADVFA", columns H to K are not written.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            ' This is the first of the columns written only when PRTFORM is not "ADVFA". In the
            ' "ADVFA" form the row ends at G, whose right edge keeps the inner-divider style set
            ' on it above.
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
            ' Column H tests net-weight labels against FldChr8, going from dotted upper case to
            ' undotted upper case to mixed case. "Nw" is the untested last resort.
            If FldChr8 >= (g.MeasureString("N.W./KGS", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("N.W./KGS", XFont).Height * 1.6
                oXL.Range(Range1).Value = "N.W./KGS"
            Else
                If FldChr8 >= (g.MeasureString("NW/KGS", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("NW/KGS", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "NW/KGS"
                Else
                    If FldChr8 >= (g.MeasureString("Nw/Kgs", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Nw/Kgs", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Nw/Kgs"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Nw", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Nw"
                    End If
                End If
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
                oXL.Range(Range1).RowHeight = g.MeasureString("G.W./KGS", XFont).Height * 1.6
                oXL.Range(Range1).Value = "G.W./KGS"
            Else
                If FldChr9 >= (g.MeasureString("GW/KGS", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("GW/KGS", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "GW/KGS"
                Else
                    If FldChr9 >= (g.MeasureString("Gw/Kgs", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Gw/Kgs", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Gw/Kgs"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Gw", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Gw"
                    End If
                End If
            End If
            ' Column J serves either remarks or measurement depending on the test below, but its
            ' width always comes from FldChr10.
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
            ' Column J shows remarks only when the case type is "RT" and OptRmk0 is checked. In
            ' every other case it shows the measurement column.
            If ProSinMdl01.CaseType = "RT" And OptRmk0.Checked Then
                ' The remarks labels shorten step by step, "REMARKS", "Remarks", "Remark", and end
                ' with the untested "Remrk".
                If FldChr10 >= (g.MeasureString("REMARKS", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("REMARKS", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "REMARKS"
                Else
                    If FldChr10 >= (g.MeasureString("Remarks", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Remarks", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Remarks"
                    Else
                        If FldChr10 >= (g.MeasureString("Remark", XFont).Width * 15 / 129.17118) Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("Remark", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "Remark"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Remrk", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "Remrk"
                        End If
                    End If
                End If
            Else
                ' The width test always measures the cft spelling. The cbm spelling written when
                ' FRTCAC is "2" has the same number of characters.
                If FldChr10 >= (g.MeasureString("MEA/CFT", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("MEA/CFT", XFont).Height * 1.6
                    ' FRTCAC "2" selects the cbm spelling. Any other value writes cft. The row
                    ' height and width test are the same for both, since they are always measured
                    ' on the cft form.
                    If ExpTableStru.FRTCAC = "2" Then
                        oXL.Range(Range1).Value = "MEA/CBM"
                    Else
                        oXL.Range(Range1).Value = "MEA/CFT"
                    End If
                Else
                    If FldChr10 >= (g.MeasureString("Mea/Cft", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Mea/Cft", XFont).Height * 1.6
                        If ExpTableStru.FRTCAC = "2" Then
                            oXL.Range(Range1).Value = "Mea/Cbm"
                        Else
                            oXL.Range(Range1).Value = "Mea/Cft"
                        End If
                    Else
                        ' The all-lowercase form is the third try. It can fit where the mixed-case
                        ' form did not.
                        If FldChr10 >= (g.MeasureString("mea/cft", XFont).Width * 15 / 129.17118) Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("mea/cft", XFont).Height * 1.6
                            If ExpTableStru.FRTCAC = "2" Then
                                oXL.Range(Range1).Value = "mea/cbm"
                            Else
                                oXL.Range(Range1).Value = "mea/cft"
                            End If
                        Else
                            ' "Cft" supplies the height for both short spellings. The cell then
                            ' gets "Cbm" or "Cft" by the same FRTCAC test as above.
                            oXL.Range(Range1).RowHeight = g.MeasureString("Cft", XFont).Height * 1.6
                            If ExpTableStru.FRTCAC = "2" Then
                                oXL.Range(Range1).Value = "Cbm"
                            Else
                                oXL.Range(Range1).Value = "Cft"
                            End If
                        End If
                    End If
                End If
            End If
            ' Column K is the last header cell when H to K are written, so its row-height
            ' assignment is the one that stays on the row.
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
            ' K is the last column, so its right edge uses the same style as the top and bottom
            ' edges rather than the inner-divider style used on A to J.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
            ' Column K tests order labels against FldChr11. "Odr" is written untested when none of
            ' the earlier candidates fits.
            If FldChr11 >= (g.MeasureString("ORDER NO.", XFont).Width * 15 / 129.17118) Then
                oXL.Range(Range1).RowHeight = g.MeasureString("ORDER NO.", XFont).Height * 1.6
                oXL.Range(Range1).Value = "ORDER NO."
            Else
                If FldChr11 >= (g.MeasureString("Order No.a", XFont).Width * 15 / 129.17118) Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Order No.a", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Order No."
                Else
                    If FldChr11 >= (g.MeasureString("Order#", XFont).Width * 15 / 129.17118) Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Order#", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Order"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Odr", XFont).Height * 1.6
                        ' This is the final fallback of the whole row. After this branch, the
                        ' method goes on to take the header's height off PAGEREST.
                        oXL.Range(Range1).Value = "Odr"
                    End If
                End If
            End If
        End If
        ' PAGEREST is reduced by the header row's height, taken as Xsz.Height * 1.6. A height
        ' of 15 takes 24 off the remaining page space.
        PAGEREST = PAGEREST - (Xsz.Height * 1.6)

    End Sub
End Class
