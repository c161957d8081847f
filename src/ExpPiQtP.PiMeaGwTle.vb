' Writes one header row of a spreadsheet table, putting one centred, bordered label in each column
' from A to H on the next row after the shared counter RowTrn. For each column it measures a long
' label with g at FONTSZ and compares the result with that column's FldChr limit. If the long
' label does not pass, it tries a medium label and then falls back to a short one. The labels for
' the number columns B and C come from whichever OptNbr radio option is checked, and column C is
' written only for the options that show two numbers. Afterwards PAGEREST is reduced by the last
' measured height, so the caller's page-space tracking counts the row as used. RowTrn, FONTSZ, g,
' oXL and the FldChr limits must be set up before this runs.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call adds exactly one row, so calling it twice produces two header rows.
    ''' </summary>
    Public Sub PiMeaGwTle()
        ' The row number is advanced first, so every cell below lands on a fresh row and RowTrn
        ' stays on this row for whoever writes next.
        RowTrn = RowTrn + 1
        Range1 = "A" & CStr(RowTrn)
        ' Each column repeats this same alignment, font and border block before choosing its text;
        ' the codes passed are used as given.
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        ' Column A sets one more border index (7) than columns B to H.
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        oXL(Range1).Cells.Borders(7).LineStyle = 9
        ' The font is rebuilt at the current FONTSZ, so the measurement matches the size just
        ' applied to the cell.
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("REC.", XFont)
        ' The choice compares the column limit with the measured Height, not the width. For
        ' example, with FldChr1 = 20 and a measured height of 18.5, "REC." is written and the row
        ' height becomes 18.5.
        If FldChr1 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = "REC."
        Else
            ' The fallback label is measured again, and Xsz keeps this result for both the test
            ' and the row height.
            Xsz = g.MeasureString("Rec.", XFont)
            If FldChr1 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "Rec."
            Else
                ' The short label is never measured, so in this branch the row height comes from
                ' the medium label's measurement.
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "#"
            End If
        End If
        ' The first checked option in this ElseIf order wins. If none is checked, the NBRATLE and
        ' NBRBTLE values left over from an earlier call are kept.
        If OptNbr0.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
        ElseIf OptNbr1.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
        ElseIf OptNbr2.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
        ElseIf OptNbr3.Checked = True Then
            NBRATLE1 = "MAKER NUMBER"
            NBRATLE2 = "Maker Number"
            NBRATLE3 = "Maker No."
        ElseIf OptNbr10.Checked = True Then
            ' This option clears the first number's labels and gives no second number.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OEM NUMBER"
            NBRBTLE2 = "OEM Number"
            NBRBTLE3 = "Oem No."
        ElseIf OptNbr5.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr6.Checked = True Then
            NBRATLE1 = "REFERENCE NUMBER"
            NBRATLE2 = "REF. NUMBER"
            NBRATLE3 = "Ref. No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr7.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "OUR NUMBER"
            NBRBTLE2 = "Our Number"
            NBRBTLE3 = "Our No."
        ElseIf OptNbr8.Checked = True Then
            NBRATLE1 = "OEM NUMBER"
            NBRATLE2 = "OEM Number"
            NBRATLE3 = "Oem No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        ElseIf OptNbr9.Checked = True Then
            NBRATLE1 = "OUR NUMBER"
            NBRATLE2 = "Our Number"
            NBRATLE3 = "Our No."
            NBRBTLE1 = "MAKER NUMBER"
            NBRBTLE2 = "Maker Number"
            NBRBTLE3 = "Maker No."
        End If
        ' Column B shows the first number's label, chosen from the NBRATLE strings set above.
        Range1 = "B" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString(NBRATLE1, XFont)
        If FldChr2 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = NBRATLE1
        Else
            Xsz = g.MeasureString(NBRATLE2, XFont)
            ' Only this column adds EaMLen to the limit for the medium label, so the medium label
            ' is accepted more readily here than the long one was.
            If FldChr2 + EaMLen >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = NBRATLE2
            Else
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = NBRATLE3
            End If
        End If
        ' Column C is written only when the checked option is one of 4 to 9, the options that
        ' define NBRBTLE. Otherwise cell C on this row is left untouched.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then
            Range1 = "C" & CStr(RowTrn)
            oXL(Range1).HorizontalAlignment = 3
            oXL(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL(Range1).Font.Size = FONTSZ
            oXL(Range1).Font.Bold = False
            oXL(Range1).VerticalAlignment = 3
            oXL(Range1).Cells.Borders(10).LineStyle = 3
            oXL(Range1).Cells.Borders(9).LineStyle = 9
            oXL(Range1).Cells.Borders(8).LineStyle = 9
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' The same three-step choice as the other columns, using FldChr3 and the second
            ' number's labels.
            Xsz = g.MeasureString(NBRBTLE1, XFont)
            If FldChr3 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = NBRBTLE1
            Else
                Xsz = g.MeasureString(NBRBTLE2, XFont)
                If FldChr3 >= Xsz.Height Then
                    oXL(Range1).RowHeight = Xsz.Height
                    oXL(Range1).Value = NBRBTLE2
                Else
                    oXL(Range1).RowHeight = Xsz.Height
                    oXL(Range1).Value = NBRBTLE3
                End If
            End If
        End If
        ' Column D picks the long, abbreviated or short quantity heading by the same
        ' measure-and-compare steps against FldChr4.
        Range1 = "D" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("QUANTITY", XFont)
        If FldChr4 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = "QUANTITY"
        Else
            Xsz = g.MeasureString("QT'Y", XFont)
            If FldChr4 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "QT'Y"
            Else
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "Qty"
            End If
        End If
        ' Column E picks the per-unit CFT heading, first in upper case, then in lower case, then a
        ' shorter form, against FldChr5.
        Range1 = "E" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("CFT/1UNIT", XFont)
        If FldChr5 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = "CFT/1UNIT"
        Else
            Xsz = g.MeasureString("cft/1unit", XFont)
            If FldChr5 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "cft/1unit"
            Else
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "cft/unit"
            End If
        End If
        ' Column F picks the subtotal CFT heading against FldChr6.
        Range1 = "F" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("S. TOTAL/CFT", XFont)
        If FldChr6 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = "S. TOTAL/CFT"
        Else
            Xsz = g.MeasureString("S.Total/Cft", XFont)
            If FldChr6 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "S.Total/Cft"
            Else
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "S.tt'l/cft"
            End If
        End If
        ' Column G picks the per-unit GW heading against FldChr7. The string measured in the first
        ' test differs by one character from the one written.
        Range1 = "G" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("GW/IUNIT", XFont)
        If FldChr7 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = "GW/1UNIT"
        Else
            Xsz = g.MeasureString("Gw/1Unit", XFont)
            If FldChr7 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "Gw/1Unit"
            Else
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "gw/unit"
            End If
        End If
        ' Column H picks the subtotal GW heading against FldChr8. Its measurement is the one left
        ' in Xsz when the row finishes.
        Range1 = "H" & CStr(RowTrn)
        oXL(Range1).HorizontalAlignment = 3
        oXL(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL(Range1).Font.Size = FONTSZ
        oXL(Range1).Font.Bold = False
        oXL(Range1).VerticalAlignment = 3
        oXL(Range1).Cells.Borders(10).LineStyle = 3
        oXL(Range1).Cells.Borders(9).LineStyle = 9
        oXL(Range1).Cells.Borders(8).LineStyle = 9
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("S. TOTAL/GW", XFont)
        If FldChr8 >= Xsz.Height Then
            oXL(Range1).RowHeight = Xsz.Height
            oXL(Range1).Value = "S. TOTAL/GW"
        Else
            Xsz = g.MeasureString("S.Total/Gw", XFont)
            If FldChr8 >= Xsz.Height Then
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "S.Total/Gw"
            Else
                oXL(Range1).RowHeight = Xsz.Height
                oXL(Range1).Value = "S.Tt'l/Gw"
            End If
        End If
        ' The row is charged to the page using only column H's last measured height, whatever
        ' heights the earlier columns measured.
        PAGEREST = PAGEREST - Xsz.Height
    End Sub
End Class
