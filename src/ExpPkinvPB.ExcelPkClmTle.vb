' Writes one header row for a packing report into an Excel sheet through oXL. It fills one cell
' per column from A to K, with F and G merged. RowTrn is advanced once. Then each column gets its
' font, centering and borders, plus the longest label variant whose measured width fits that
' column's FldChrN budget. Widths are measured by g.MeasureString with XFont, which is built to
' match the cell font, so oXL, g and the FldChr values must be ready before the call. Radio-button
' options choose the labels of the number columns C and D, and ExpTableStru.PRTFORM decides
' whether H to K are written.
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the header cells of row RowTrn + 1 and leaves RowTrn on that header row. On exit
    ''' PAGEREST is reduced by one row's worth, so callers that track remaining page space see the
    ''' header counted.
    ''' </summary>
    Public Sub ExcelPkClmTle()
        '============================================ Excel 報表欄位表頭 ==========================
        '======= SET 欄位標題字型大小  ===================
        If CaseType = "RT" Then
            XFont = New Font("TIMES NEW ROMAN", 10, FontStyle.Bold)
        Else
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        End If
        ' A欄 Title
        RowTrn += 1
        Range1 = "A" & RowTrn
        ' Each column block repeats the same formatting steps: horizontal alignment, font name,
        ' size and bold chosen by CaseType, vertical alignment, then borders. Keep these blocks in
        ' step with each other when changing one, since nothing shares them.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        ' RT headers always use bold 10 point regardless of FONTSZ; every other CaseType uses
        ' FONTSZ unbolded, matching XFont above.
        If CaseType = "RT" Then
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = True
        Else
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
        End If
        oXL.Range(Range1).VerticalAlignment = 3
        ' Inner right edges use line style value 3 while top and bottom use 9; this holds for A to
        ' J, and only K differs.
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Column A is the only column whose whole label set depends on CaseType; RT tries "Packing
        ' No." and "Pkg No.", other layouts "Package No." and "Pkge No.".
        If CaseType = "RT" Then
            ' Label choice pattern used by every column: the text's measured width W is scaled by
            ' 15/129.17118 and compared with the column budget, longest form first. For example W
            ' = 86.114 scales to 10.0, so a FldChr1 of 10 takes "Packing No." while 9 falls
            ' through to the next, shorter form.
            If FldChr1 >= g.MeasureString("Packing No.", XFont).Width * 15 / 129.17118 Then
                ' RowHeight is 1.6 times the measured height of the chosen label, e.g. a measured
                ' height of 15 gives 24. Setting RowHeight through one cell sets the whole row, so
                ' each later column overwrites this and the last column written decides the final
                ' height.
                oXL.Range(Range1).RowHeight = g.MeasureString("Packing No.", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Packing No."
            Else
                If FldChr1 >= g.MeasureString("Pkg No.", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pkg No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pkg No."
                Else
                    ' Last resort for RT: "Pk No." is written without any width check, so it is
                    ' used even when it does not fit FldChr1.
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pk No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pk No."
                End If
            End If
        Else
            ' Non-RT layouts try "Package No." and then "Pkge No.", ending at the same unchecked
            ' "Pk No." fallback as RT.
            If FldChr1 >= g.MeasureString("Package No.", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Package No.", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Package No."
            Else
                If FldChr1 >= g.MeasureString("Pkge No.", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pkge No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pkge No."
                Else
                    oXL.Range(Range1).RowHeight = g.MeasureString("Pk No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Pk No."
                End If
            End If
        End If
        ' B欄 Title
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
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Column B has four tiers, from "Odr Rec." through "Rec" and lowercase "rec" down to "#",
        ' and the same CaseType formatting as A.
        If FldChr2 >= g.MeasureString("Odr Rec.", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("Odr Rec.", XFont).Height * 1.6
            oXL.Range(Range1).Value = "Odr Rec."
        Else
            If FldChr2 >= g.MeasureString("Rec", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Rec", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Rec"
            Else
                If FldChr2 >= g.MeasureString("rec", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("rec", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "rec"
                Else
                    ' "#" is the unchecked final tier, so column B always receives some text
                    ' however small FldChr2 is.
                    oXL.Range(Range1).RowHeight = g.MeasureString("#", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "#"
                End If
            End If
        End If
        ' Fills the three label forms for column C (NBRATLE1 longest to NBRATLE3 shortest) and,
        ' for two-number options, the column D forms NBRBTLE1 to NBRBTLE3. Because this is an
        ' ElseIf chain, the first checked option in the order written decides the labels.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
        ElseIf OptNbr2.Checked = True Then
            ' OptNbr2 to OptNbr5 take their long form from an EngName field, trimmed, and a
            ' lowercased copy as the middle form, so their widths depend on that field's content;
            ' only the shortest form is fixed text.
            NBRATLE1 = Trim(FldNbrEngName) : NBRATLE2 = LCase(Trim(FldNbrEngName)) : NBRATLE3 = "Item No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = Trim(FldOurnbrEngName) : NBRATLE2 = LCase(Trim(FldOurnbrEngName)) : NBRATLE3 = "Our No."
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = Trim(FldFctynbrEngName) : NBRATLE2 = LCase(Trim(FldFctynbrEngName)) : NBRATLE3 = "Maker No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = Trim(FldPinbrEngName) : NBRATLE2 = LCase(Trim(FldPinbrEngName)) : NBRATLE3 = "Cust. No."
        ElseIf OptNbr6.Checked = True Or OptNbr10.Checked = True Then
            If OptNbr6.Checked = True Then
                NBRATLE1 = "NEGO. NUMBER" : NBRATLE2 = "Nego. NUMBER" : NBRATLE3 = "Nego. No."
            Else
                NBRATLE1 = "JALRINEX NUMBER" : NBRATLE2 = "JALRINEX NO." : NBRATLE3 = "jalrinex. No."
            End If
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
        ElseIf OptNbr14.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER" : NBRBTLE2 = "Our Number" : NBRBTLE3 = "Our No."
        ElseIf OptNbr15.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr16.Checked = True Then
            NBRATLE1 = "OEM NUMBER" : NBRATLE2 = "OEM Number" : NBRATLE3 = "Oem No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr17.Checked = True Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER" : NBRBTLE2 = "Maker Number" : NBRBTLE3 = "Maker No."
        ElseIf OptNbr18.Checked = True Then
            NBRATLE1 = "OUR NUMBER" : NBRATLE2 = "Our Number" : NBRATLE3 = "Our No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr19.Checked = True Then
            NBRATLE1 = "MAKER NUMBER" : NBRATLE2 = "Maker Number" : NBRATLE3 = "Maker No."
            NBRBTLE1 = "CUSTOMER NUMBER" : NBRBTLE2 = "Customer Number" : NBRBTLE3 = "Customer No."
        ElseIf OptNbr20.Checked = True Then
            ' OptNbr20 gives both C and D the same reference-number labels.
            NBRATLE1 = "REFERENCE NUMBER" : NBRATLE2 = "REF. NUMBER" : NBRATLE3 = "Ref. No."
            NBRBTLE1 = "REFERENCE NUMBER" : NBRBTLE2 = "REF. NUMBER" : NBRBTLE3 = "Ref. No."
        Else
            ' No listed option is checked, so the three column C label forms are set to empty
            ' text.
            NBRATLE1 = "" : NBRATLE2 = "" : NBRATLE3 = ""
        End If
        ' C欄 Title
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
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Column C walks NBRATLE1, NBRATLE2 and NBRATLE3 against FldChr3 using the labels chosen
        ' above, then falls back to the fixed "No.".
        If FldChr3 >= g.MeasureString(NBRATLE1, XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE1, XFont).Height * 1.6
            oXL.Range(Range1).Value = NBRATLE1
        Else
            If FldChr3 >= g.MeasureString(NBRATLE2, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE2, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRATLE2
            Else
                If FldChr3 >= g.MeasureString(NBRATLE3, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRATLE3, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRATLE3
                Else
                    ' Unlike D and E, the fallback here still writes text, so column C is never
                    ' left without a label by this branch.
                    oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "No."
                End If
            End If
        End If
        ' D欄 Title   
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            ' Column D is written only when none of OptNbr0 to OptNbr5 or OptNbr21 is checked; the
            ' options that set NBRBTLE above (6 to 20) all pass this test, while for single-number
            ' options this method leaves the D cell as it was.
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
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
            ' Same tier walk as column C, but against FldChr4 and the NBRBTLE forms.
            If FldChr4 >= g.MeasureString(NBRBTLE1, XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE1, XFont).Height * 1.6
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                If FldChr4 >= g.MeasureString(NBRBTLE2, XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE2, XFont).Height * 1.6
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    If FldChr4 >= g.MeasureString(NBRBTLE3, XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString(NBRBTLE3, XFont).Height * 1.6
                        oXL.Range(Range1).Value = NBRBTLE3
                    Else
                        ' When not even NBRBTLE3 fits, the row height is still taken from "No."
                        ' but the cell is written with empty text, unlike column C which writes
                        ' "No.".
                        oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.6
                        oXL.Range(Range1).Value = ""
                    End If
                End If
            End If
        End If
        ' E欄 Title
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
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
        ' Column E tries upper case, mixed case, then a short form against FldChr5.
        If FldChr5 >= g.MeasureString("DESCRIPTION", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("DESCRIPTION", XFont).Height * 1.6
            oXL.Range(Range1).Value = "DESCRIPTION"
        Else
            If FldChr5 >= g.MeasureString("Description", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Description", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Description"
            Else
                If FldChr5 >= g.MeasureString("Des.", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Des", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Des"
                Else
                    ' No description form fits: the cell gets empty text, with the height taken
                    ' from "No." so the row height logic stays the same as other columns.
                    oXL.Range(Range1).RowHeight = g.MeasureString("No.", XFont).Height * 1.6
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If
        ' F&G欄 Title
        Range1 = "F" & RowTrn : Range2 = "G" & RowTrn
        ' F and G become one merged cell. Font, alignment, height and text are set through F, the
        ' merge's top-left cell, while the right border goes on G so it falls on the outer edge of
        ' the merged block, and the top and bottom borders span both cells.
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
        ' The budget for the merged cell is the sum of both columns, e.g. FldChr6 = 6 and FldChr7
        ' = 5 give 11, compared with the scaled width of "QUANTITY".
        If FldChr6 + FldChr7 >= g.MeasureString("QUANTITY", XFont).Width * 15 / 129.17118 Then
            oXL.Range(Range1).RowHeight = g.MeasureString("QUANTITY", XFont).Height * 1.6
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            If FldChr6 + FldChr7 >= g.MeasureString("Quantity", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("Quantity", XFont).Height * 1.6
                oXL.Range(Range1).Value = "Quantity"
            Else
                If FldChr6 + FldChr7 >= g.MeasureString("QT'Y", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("QT'Y", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "QT'Y"
                Else
                    ' "Qty" is the unchecked last tier, so the quantity header always has text.
                    oXL.Range(Range1).RowHeight = g.MeasureString("Qty", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Qty"
                End If
            End If
        End If
        ' H欄 Title  
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            ' Columns H to K are written only when PRTFORM is not "ADVFA"; in the ADVFA layout
            ' this method writes nothing past the merged F:G cell, and the final row height comes
            ' from F.
            Range1 = "H" & RowTrn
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
            ' Net weight labels shrink from "N.W./KGS" through "NW/KGS" and "Nw/Kgs" to the
            ' unchecked "Nw", tested against FldChr8.
            If FldChr8 >= g.MeasureString("N.W./KGS", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("N.W./KGS", XFont).Height * 1.6
                oXL.Range(Range1).Value = "N.W./KGS"
            Else
                If FldChr8 >= g.MeasureString("NW/KGS", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("NW/KGS", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "NW/KGS"
                Else
                    If FldChr8 >= g.MeasureString("Nw/Kgs", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Nw/Kgs", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Nw/Kgs"
                    Else
                        ' NW/KGS 
                        oXL.Range(Range1).RowHeight = g.MeasureString("Nw", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Nw"
                    End If
                End If
            End If
            ' I欄 Title
            Range1 = "I" & RowTrn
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
            ' Gross weight follows the same four tiers as column H, tested against FldChr9 and
            ' ending at the unchecked "Gw".
            If FldChr9 >= g.MeasureString("G.W./KGS", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("G.W./KGS", XFont).Height * 1.6
                oXL.Range(Range1).Value = "G.W./KGS"
            Else
                If FldChr9 >= g.MeasureString("GW/KGS", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("GW/KGS", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "GW/KGS"
                Else
                    If FldChr9 >= g.MeasureString("Gw/Kgs", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Gw/Kgs", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Gw/Kgs"
                    Else
                        ' G.W./KGs
                        oXL.Range(Range1).RowHeight = g.MeasureString("Gw", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Gw"
                    End If
                End If
            End If
            ' J欄 Title
            Range1 = "J" & RowTrn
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
            ' Column J shows a remarks label only when CaseType is "RT" and OptRmk0 is checked;
            ' every other combination, including RT with OptRmk0 unchecked, gets the measurement
            ' label.
            If CaseType = "RT" And OptRmk0.Checked = True Then
                If FldChr10 >= g.MeasureString("REMARKS", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("REMARKS", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "REMARKS"
                Else
                    If FldChr10 >= g.MeasureString("Remarks", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Remarks", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Remarks"
                    Else
                        If FldChr10 >= g.MeasureString("Remark", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("Remark", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "Remark"
                        Else
                            oXL.Range(Range1).RowHeight = g.MeasureString("Remrk", XFont).Height * 1.6
                            oXL.Range(Range1).Value = "Remrk"
                        End If
                    End If
                End If
            Else
                ' Widths and heights are always measured on the CFT spelling of each tier; FRTCAC
                ' = "2" only swaps the written text to the CBM spelling of the same tier, so the
                ' tier is chosen the same way for both units.
                If FldChr10 >= g.MeasureString("MEA/CFT", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("MEA/CFT", XFont).Height * 1.6
                    If ExpTableStru.FRTCAC = "2" Then
                        oXL.Range(Range1).Value = "MEA/CBM"
                    Else
                        oXL.Range(Range1).Value = "MEA/CFT"
                    End If
                Else
                    If FldChr10 >= g.MeasureString("Mea/Cft", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Mea/Cft", XFont).Height * 1.6
                        If ExpTableStru.FRTCAC = "2" Then
                            oXL.Range(Range1).Value = "Mea/Cbm"
                        Else
                            oXL.Range(Range1).Value = "Mea/Cft"
                        End If
                    Else
                        If FldChr10 >= g.MeasureString("mea/cft", XFont).Width * 15 / 129.17118 Then
                            oXL.Range(Range1).RowHeight = g.MeasureString("mea/cft", XFont).Height * 1.6
                            If ExpTableStru.FRTCAC = "2" Then
                                oXL.Range(Range1).Value = "mea/cbm"
                            Else
                                oXL.Range(Range1).Value = "mea/cft"
                            End If
                        Else
                            ' Unchecked fallback: "Cbm" or "Cft" by FRTCAC, with height measured
                            ' on "Cft" either way.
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
            ' K欄 Title
            Range1 = "K" & RowTrn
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
            ' K is the last header column, and its right edge uses style value 9 like the top and
            ' bottom, while the right edges of A to J use 3.
            oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(xlEdgeTop).LineStyle = 9
            ' Column K steps down through order-number labels against FldChr11, ending at the
            ' unchecked "Odr"; as the last column written on this path, its RowHeight is the one
            ' that stays on the row.
            If FldChr11 >= g.MeasureString("ORDER NO.", XFont).Width * 15 / 129.17118 Then
                oXL.Range(Range1).RowHeight = g.MeasureString("ORDER NO.", XFont).Height * 1.6
                oXL.Range(Range1).Value = "ORDER NO."
            Else
                If FldChr11 >= g.MeasureString("Order No.a", XFont).Width * 15 / 129.17118 Then
                    oXL.Range(Range1).RowHeight = g.MeasureString("Order No.a", XFont).Height * 1.6
                    oXL.Range(Range1).Value = "Order No."
                Else
                    If FldChr11 >= g.MeasureString("Order#", XFont).Width * 15 / 129.17118 Then
                        oXL.Range(Range1).RowHeight = g.MeasureString("Order#", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Order"
                    Else
                        oXL.Range(Range1).RowHeight = g.MeasureString("Odr", XFont).Height * 1.6
                        oXL.Range(Range1).Value = "Odr"
                    End If
                End If
            End If
        End If
        ' This runs in every layout. It takes away from PAGEREST the same 1.6 multiple, applied
        ' to Xsz.Height, that the row heights use.
        PAGEREST -= (Xsz.Height * 1.6)
    End Sub
End Class
