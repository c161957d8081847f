' Writes the header block of a measurement and weight list into a worksheet through oXL, starting
' one row below the row counter RowTrn. The block is the company name OURCO, the list title, and a
' row with the reference number on the left and the date on the right. Each text is measured with
' g.MeasureString, and that height is used as the row height and subtracted from PAGEREST, so
' later writers see the page space that is left. RowTrn, Range1, Range2, XFont and Xsz are shared
' class state, and RowTrn ends on the last row written.
Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    Public Sub PiMeaGwTitle()
        ' Opens the row for the company name. For example, if RowTrn is 5 on entry, the name goes
        ' in A6:H6, the title in A7:H7, and the reference and date in row 8, and RowTrn ends at 8.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "H" & RowTrn
        ' The title text is set on every call, even when MTIT matches neither branch. In that case
        ' the only other effect is the one-row advance above.
        PIQTTLE = " MEA. & WEIGHT LIST "
        ' Only the values "1" and "2" produce a header. The two branches differ only in the
        ' alignment code of the reference cell.
        If MTIT = "1" Then 'maintitle
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            ' The name is tried at 20, 18, 14 and 12 points, and the first size whose measured
            ' width is at most 718.2 is used. For example, a name measuring 760 wide at 20 and 700
            ' at 18 is written at 18 points.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                ' Space is only charged when a row is actually written, and each size branch uses
                ' the height measured for its own font.
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        ' If the name is still wider than 718.2 at 12 points, nothing is written
                        ' and PAGEREST is unchanged. The row stays consumed, because the title
                        ' still moves to the next row.
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The title always takes its own full-width row below the name row, whether or not the
            ' name was written.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            ' The text is measured with a bold font to match the bold formatting applied to the
            ' cell, so the row height follows the text as it is displayed.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            ' The reference and the date share this row: A:D holds the reference and E:H holds the
            ' date.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' This branch gives the reference cell alignment code 2. The MTIT "2" branch uses code
            ' 1 here, and that is the only layout difference between the two branches.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO
            ' RowTrn is not advanced here, so the date lands in the right half of the same row.
            Range1 = "E" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont)
            oXL.Range(Range1).Font.Underline = True
            ' Row height applies to the whole row, so this setting replaces the height set for the
            ' reference cell. Both texts are measured at 10 points.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            ' PAGEREST is charged once for the shared row, using the date measurement.
            PAGEREST = PAGEREST - Xsz.Height
        End If
        ' This branch repeats the MTIT "1" layout. It reuses the Range1/Range2 row opened at
        ' method entry for the company name.
        If MTIT = "2" Then 'maintitle
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            ' The same 20/18/14/12 point fallback applies, with the same width limit and the same
            ' outcome when no size fits.
            If Xsz.Width <= 718.2 Then
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = " " & OURCO & " "
                PAGEREST = PAGEREST - Xsz.Height
            Else
                XFont = New Font("TIMES NEW ROMAN", 18)
                Xsz = g.MeasureString(OURCO, XFont)
                If Xsz.Width <= 718.2 Then
                    oXL.Range(Range1, Range2).Merge()
                    oXL.Range(Range1).HorizontalAlignment = 3
                    oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                    oXL.Range(Range1).Font.Size = 18
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = " " & OURCO & " "
                    PAGEREST = PAGEREST - Xsz.Height
                Else
                    XFont = New Font("TIMES NEW ROMAN", 14)
                    Xsz = g.MeasureString(OURCO, XFont)
                    If Xsz.Width <= 718.2 Then
                        oXL.Range(Range1, Range2).Merge()
                        oXL.Range(Range1).HorizontalAlignment = 3
                        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                        oXL.Range(Range1).Font.Size = 14
                        oXL.Range(Range1).RowHeight = Xsz.Height
                        oXL.Range(Range1).Value = " " & OURCO & " "
                        PAGEREST = PAGEREST - Xsz.Height
                    Else
                        XFont = New Font("TIMES NEW ROMAN", 12)
                        Xsz = g.MeasureString(OURCO, XFont)
                        If Xsz.Width <= 718.2 Then
                            oXL.Range(Range1, Range2).Merge()
                            oXL.Range(Range1).HorizontalAlignment = 3
                            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                            oXL.Range(Range1).Font.Size = 12
                            oXL.Range(Range1).RowHeight = Xsz.Height
                            oXL.Range(Range1).Value = " " & OURCO & " "
                            PAGEREST = PAGEREST - Xsz.Height
                        End If
                    End If
                End If
            End If
            ' The title row follows the name row exactly as in the first branch, and it is charged
            ' against PAGEREST with its bold measurement.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The reference cell gets alignment code 1 here, not the code 2 used in the first
            ' branch. Every other property of this row matches that branch.
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & ExpTableStru.PINO, XFont)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & ExpTableStru.PINO
            ' The date shares the reference row, so RowTrn is not advanced before these cells are
            ' filled.
            Range1 = "E" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("DATE: " & ExpTableStru.MDATE, XFont)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & ExpTableStru.MDATE
            ' The deduction is again taken once for the shared reference/date row. RowTrn is left
            ' on this row for whatever the caller writes next.
            PAGEREST = PAGEREST - Xsz.Height
        End If
    End Sub
End Class
