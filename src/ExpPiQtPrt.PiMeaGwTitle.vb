' Writes the heading rows of a measurement and weight list into an Excel sheet through oXL. RowTrn
' tracks the sheet row and PAGEREST tracks how much page height is left. Each row's text is
' measured with g.MeasureString, and that height becomes both the Excel row height and the amount
' taken off PAGEREST. The company-name row tries fonts from 20 down to 12 until the name fits
' within 718.2 width units. A title row follows, then one row holding the reference on the left
' and the date on the right.
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads OURCO, PINO, MDATE and MTIT, and advances RowTrn, Range1, Range2 and PAGEREST for the
    ''' code that writes the following rows. Callers must have oXL and g ready before calling.
    ''' </summary>
    Public Sub PiMeaGwTitle()
        ' This row is always used up, even when MTIT is neither "1" nor "2". In that case nothing
        ' is written and only RowTrn moves on.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        Range2 = "J" & RowTrn
        ' The title is reset to this fixed text on every call, so any earlier value of PIQTTLE is
        ' overwritten.
        PIQTTLE = " MEA. & WEIGHT LIST "
        ' Only one branch can run, because MTIT is compared with two distinct values.
        If MTIT = "1" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
            ' The fonts are tried in a cascade of 20, 18, 14 and 12. For example, if OURCO
            ' measures 800 wide at 20 and 700 at 18, the 18 branch is used. The measured string
            ' leaves out the padding spaces that are added when the value is written.
            If Xsz.Width <= 718.2 Then
                ' The cells are merged first so the value and formatting set on the top-left cell
                ' cover the full A:J width. In Excel, HorizontalAlignment 3 means centred.
                oXL.Range(Range1, Range2).Merge()
                oXL.Range(Range1).HorizontalAlignment = 3
                oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
                oXL.Range(Range1).Font.Size = 20
                ' The row height comes from the same font the cell uses, so PAGEREST stays in step
                ' with what is drawn.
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
                        ' This is the last size tried. If the name is still too wide at 12, the
                        ' row stays empty and unmerged, and PAGEREST is not reduced, although
                        ' RowTrn has already moved past it.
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
            ' The title row always follows, whichever font size the company name ended up using.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            ' A bold font is used for measuring to match the bold formatting applied to the cell.
            XFont = New Font("TIMES NEW ROMAN", 15, FontStyle.Bold)
            Xsz = g.MeasureString(PIQTTLE, XFont)
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = PIQTTLE
            PAGEREST = PAGEREST - Xsz.Height
            ' The reference and the date share one row, split into the merged cells A:D and E:J.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "D" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' HorizontalAlignment 2 left-aligns the reference.
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & PINO, XFont)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & PINO
            Range1 = "E" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' HorizontalAlignment 4 right-aligns the date against column J.
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            oXL.Range(Range1).Font.Bold = False
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("DATE: " & MDATE, XFont)
            oXL.Range(Range1).Font.Underline = True
            ' RowHeight is set a second time for the same row. Both strings use the same 10-point
            ' font, so the date's measurement decides the final height.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & MDATE
            ' PAGEREST is reduced only once here, because both cells sit on a single row.
            PAGEREST = PAGEREST - Xsz.Height
        End If
        ' This branch uses the same layout and sizes as MTIT "1". It starts from the Range1 and
        ' Range2 values set at the top of the method.
        If MTIT = "2" Then
            XFont = New Font("TIMES NEW ROMAN", 20)
            Xsz = g.MeasureString(OURCO, XFont)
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
                        ' This is the same last-chance check at size 12 as in the first branch. If
                        ' it fails, the row is left blank and PAGEREST is unchanged.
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
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 15
            ' The title is measured in bold so that its row height matches the bold, underlined
            ' cell text.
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
            ' Here the reference uses HorizontalAlignment 1, Excel's general alignment, instead of
            ' the left alignment used in the first branch. This is the one layout difference
            ' between the two branches.
            oXL.Range(Range1).HorizontalAlignment = 1
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("OUR REF: " & PINO, XFont)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "OUR REF: " & PINO
            Range1 = "E" & RowTrn
            Range2 = "J" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            ' The date is right-aligned in E:J, as in the first branch.
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 10
            XFont = New Font("TIMES NEW ROMAN", 10)
            Xsz = g.MeasureString("DATE: " & MDATE, XFont)
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "DATE: " & MDATE
            ' This single deduction covers the shared reference and date row. After it, RowTrn
            ' points at the last row written, so the next writer should increment it first.
            PAGEREST = PAGEREST - Xsz.Height
        End If
    End Sub
End Class
