' Writes one header row of column titles into the worksheet reached through oXL, on the row after
' RowTrn, and subtracts that row's height from PAGEREST. Each column from A to K gets the same
' font, alignment and border settings. Each then gets a title picked by measuring candidate text
' in XFont with g.MeasureString and comparing its width against that column's FldChr width: the
' upper-case form if it fits, else the mixed-case form, else a short fallback. The titles for
' columns C and D come from the OptNbr options, which fill the NBRATLE and NBRBTLE fields before
' those columns are written. The caller must set up oXL, g, FONTSZ, the FldChr widths and RowTrn
' first, and RowTrn is left on the header row so later rows follow it.
Imports Microsoft.Office.Interop.Excel
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances RowTrn by one and never moves it back, so calling this twice writes two header
    ''' rows.
    ''' </summary>
    Sub SppClmTle()
        ' XFont is rebuilt from FONTSZ on every call so the widths measured below match the font
        ' size the cells receive; a font kept from an earlier call could give wrong fit decisions
        ' if FONTSZ had changed.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' The header goes on the row below whatever was written last, and every column letter
        ' below is joined to this same row number.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn                               'LENGTH 13
        ' Every header cell gets the same alignment, font and border values. Only column A sets a
        ' left border; each later column's left edge is the right border of the cell before it.
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' Title choice starts with the widest form. Example: with FldChr1 = 30, if "REC." measures
        ' 34 wide and "Rec." measures 29, the first test fails, the second passes, and the cell
        ' shows "Rec.".
        Xsz = g.MeasureString("REC.", XFont)
        If FldChr1 >= Xsz.Width Then
            ' RowHeight applies to the whole row, so each column overwrites the height set by the
            ' column before it; the height that stays is the one set in column K.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "REC."
        Else
            Xsz = g.MeasureString("Rec.", XFont)
            If FldChr1 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Rec."
            Else
                ' In this fallback the height comes from measuring "Rec.", not "#", because "#" is
                ' never measured; every short fallback below works the same way.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "#"
            End If
        End If
        ' Column B follows the same three-step pattern as column A, with FldChr2 as its width
        ' limit.
        Range1 = "B" & RowTrn                               'LENGTH 15
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("CANTID", XFont)
        If FldChr2 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "CANTID"
        Else
            Xsz = g.MeasureString("Cantid", XFont)
            If FldChr2 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Cantid"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "can"
            End If
        End If

        ' Only the first checked option in this order sets the titles. If none is checked, NBRATLE
        ' and NBRBTLE keep whatever values they already held.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "REFER OEM NO."
            NBRATLE2 = "Refer Oem"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "REFER OUR NO."
            NBRATLE2 = "Refer Our"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "REFER MAKER NO."
            NBRATLE2 = "Refer Maker"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
            NBRBTLE1 = "REFER OEM NO."
            NBRBTLE2 = "Refer Oem"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
            ' This upper-case slot holds non-Latin text. It is measured in the same XFont as every
            ' other title and is written only if it fits FldChr4.
            NBRBTLE1 = "公司編號"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "REFER P/I NO."
            NBRATLE2 = "Refer P/I"
            NBRATLE3 = "P/I No."
            NBRBTLE1 = "REFER MAKER NO."
            NBRBTLE2 = "Refer Maker"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "REFER OEM NO."
            NBRATLE2 = "Refer Oem"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "REFER OUR NO."
            NBRBTLE2 = "Refer Our"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "REFER OEM NO."
            NBRATLE2 = "Refer Oem"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "REFER MAKER NO."
            NBRBTLE2 = "Refer Maker"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "REFER OUR NO."
            NBRATLE2 = "Refer Our"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "REFER MAKER NO."
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If

        Range1 = "C" & RowTrn                               'LENGTH DE NBRATLEn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9

        ' Column C tests against FldChr3, using whichever title set the option chain above chose.
        Xsz = g.MeasureString(NBRATLE1, XFont)              'LENGTH DE NBRATLEn
        If FldChr3 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = NBRATLE1
        Else
            Xsz = g.MeasureString(NBRATLE2, XFont)          'LENGTH DE NBRATLEn
            ' The mixed-case test allows FldChr3 + EaMLen instead of FldChr3 alone, so this column
            ' accepts a mixed-case title wider than its own field by up to EaMLen. Example:
            ' FldChr3 = 60, EaMLen = 10 and "Refer P/I" measuring 66 gives "Refer P/I".
            If FldChr3 + EaMLen >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' NBRATLE3 is written without being measured, so its width is never checked
                ' against the column.
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If

        ' This is true whenever none of options 0, 1, 2, 3 and 10 is checked. That covers options
        ' 4 to 9, and also the case where no option is checked, in which column D shows leftover
        ' NBRBTLE values.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And
            OptNbr2.Checked = False And OptNbr3.Checked = False Then

            ' When column D is skipped it stays empty, because column E and the columns after it
            ' keep their fixed letters.
            Range1 = "D" & RowTrn                           'LENGTH DE NBRBTLEn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9

            Xsz = g.MeasureString(NBRBTLE1, XFont)          'LENGTH DE NBRBTLEn
            If FldChr4 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                Xsz = g.MeasureString(NBRBTLE2, XFont)      'LENGTH DE NBRBTLEn
                If FldChr4 >= Xsz.Width Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If
        End If
        ' Columns E to K are written whatever option is chosen.
        Range1 = "E" & RowTrn                               'LENGTH 11
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("DETALLE", XFont)
        If FldChr5 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DETALLE"
        Else
            Xsz = g.MeasureString("Detalle", XFont)
            If FldChr5 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Detalle"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Det"
            End If
        End If
        Range1 = "F" & RowTrn                               'LENGTH 11
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("MAKER", XFont)
        If FldChr6 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "MAKER"
        Else
            Xsz = g.MeasureString("Maker", XFont)
            If FldChr6 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Maker"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "M"
            End If
        End If
        Range1 = "G" & RowTrn                               'LENGTH 8
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        ' If neither form of this title fits FldChr7, the cell gets an empty value instead of an
        ' abbreviation, though its borders and the row height are still set.
        Xsz = g.MeasureString("CU/FT", XFont)
        If FldChr7 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "CU/FT"
        Else
            Xsz = g.MeasureString("Cu/Ft", XFont)
            If FldChr7 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Cu/Ft"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = ""
            End If
        End If
        Range1 = "H" & RowTrn                               'LENGTH 10
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("FOR/NT$", XFont)
        If FldChr8 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "FOR NT$"
        Else
            Xsz = g.MeasureString("For/Nt$", XFont)
            If FldChr8 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "For Nt$"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "for"
            End If
        End If
        Range1 = "I" & RowTrn                               'LENGTH 12
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("FOB/US$", XFont)
        If FldChr9 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "FOB US$"
        Else
            Xsz = g.MeasureString("Fob/Us$", XFont)
            If FldChr9 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Fob Us$"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "fob"
            End If
        End If
        Range1 = "J" & RowTrn                               'LENGTH 11
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("CIF US$", XFont)
        If FldChr10 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "CIF US$"
        Else
            Xsz = g.MeasureString("Cif Us$", XFont)
            If FldChr10 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Cif Us$"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "cif"
            End If
        End If
        ' Column K is written last, so its measurement sets both the final row height and the
        ' amount taken from PAGEREST.
        Range1 = "K" & RowTrn                               'LENGTH 10
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeTop).LineStyle = 9
        Xsz = g.MeasureString("TOTAL", XFont)
        If FldChr11 >= Xsz.Width Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "TOTAL"
        Else
            Xsz = g.MeasureString("Total", XFont)
            If FldChr11 >= Xsz.Width Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Total"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "ttl"
            End If
        End If

        ' Xsz now holds the size last measured in column K, which matches the RowHeight left on
        ' the row, so PAGEREST drops by exactly the space the header row takes. Example: PAGEREST
        ' of 500 and a measured height of 15 leaves 485.
        PAGEREST = PAGEREST - Xsz.Height

    End Sub

End Class
