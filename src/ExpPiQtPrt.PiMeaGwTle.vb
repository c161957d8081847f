' Writes one header row of column titles, A through K, into the Excel sheet reached through oXL,
' on the row just after RowTrn. Every cell gets the same font, alignment and border treatment, and
' then one of up to three label forms. The label form is chosen by comparing a FldChr value with a
' height measured through the Graphics object g. The option buttons OptNbr0 to OptNbr10 decide
' whether one number column (B) or two (B and C) are titled. Shared form state is both read and
' changed here: RowTrn moves forward one row, NBRATLE/NBRBTLE are overwritten, and PAGEREST is
' reduced by the height of the last string measured.
Imports System.Drawing.Font
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Relies on oXL, g, FONTSZ and the FldChr1 to FldChr11 values being set by the caller before
    ''' it runs. After it returns, RowTrn points at the header row just written.
    ''' </summary>
    Public Sub PiMeaGwTle()


        ' Moves forward one row before writing, so the header always goes on the row after the
        ' last one written. A caller that expects the header on the current row would be off by
        ' one.
        RowTrn = RowTrn + 1
        Range1 = "A" & RowTrn
        ' NUMBER
        oXL.Range(Range1).HorizontalAlignment = 3
        ' Each cell's formatting is applied through its own A1-style address built from Range1, so
        ' Range1 must be rebuilt before every column block.
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column A is the only cell that gets a left edge here. With K's right edge, this closes
        ' the outer frame of the header row, while the inner right edges use a different line
        ' style (3 against 9).
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9

        ' The Font object is created with the same face and size that the cell is given, so the
        ' measured size matches what Excel will show.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("REC.", XFont)
        ' Each column follows the same three-step fallback: the longest label is written if its
        ' measured height is no more than the column's FldChr value; otherwise a shorter form is
        ' measured and tried; otherwise the shortest form is written with no further check. For
        ' example, with FldChr1 = 12 and "REC." measuring 15 high, the test fails and "Rec." is
        ' tried next.
        If FldChr1 >= Xsz.Height Then
            ' RowHeight is set on the same row by every column that follows, so only the height
            ' written by the last column (K) is left on the row at the end.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "REC."
        Else
            Xsz = g.MeasureString("Rec.", XFont)
            If FldChr1 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Rec."
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                ' This shortest form is written even when the second measurement also failed. The
                ' row height still comes from that second measurement.
                oXL.Range(Range1).Value = "#"
            End If
        End If

        'SET ON VALUE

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
            ' With OptNbr10, column B gets an empty title. MeasureString of an empty string still
            ' returns a height, so the row height logic below still runs.
            NBRATLE1 = ""
            NBRATLE2 = ""
            NBRATLE3 = ""
        ElseIf OptNbr4.Checked = True Then
            ' Options 4 to 9 set a second set of titles, NBRBTLE, which is written only into
            ' column C. Options 0 to 3 and 10 leave NBRBTLE untouched.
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

        ' Column B has no left edge set here; its left side is the right edge already drawn on
        ' column A.
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9


        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString(NBRATLE1, XFont)
        If FldChr2 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = NBRATLE1
        Else
            Xsz = g.MeasureString(NBRATLE2, XFont)
            ' The second test for column B adds EaMLen to FldChr2, so the middle form "REF.
            ' NUMBER" and similar can still be chosen where FldChr2 alone would not allow it. For
            ' example, FldChr2 = 10, EaMLen = 6 and a height of 15 gives 16 >= 15, so NBRATLE2 is
            ' written.
            If FldChr2 + EaMLen >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If

        ' Column C is filled only for the two-number options 4 to 9, and also when no option is
        ' checked at all. For options 0 to 3 and 10, cell C on this row is left unformatted and
        ' empty.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then


            Range1 = "C" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

            ' Which NBRBTLE form goes into column C is decided by the heights measured for the
            ' NBRATLE strings, tested against FldChr3.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString(NBRATLE1, XFont)
            If FldChr3 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                Xsz = g.MeasureString(NBRATLE2, XFont)
                If FldChr3 >= Xsz.Height Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If


        End If

        'QUANTITY
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' Column D follows the standard pattern: with FldChr4 = 20 and "QUANTITY" measuring 18, 20
        ' >= 18, so "QUANTITY" is written and the row height becomes 18.
        Xsz = g.MeasureString("QUANTITY", XFont)
        If FldChr4 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "QUANTITY"
        Else
            Xsz = g.MeasureString("QT'Y", XFont)
            If FldChr4 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "QT'Y"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Qty"
            End If
        End If

        ' QTY/ ! CTN
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' The three forms in column E differ only in spacing ("QTY/ 1CTN", "QTY/1CTN", "QTY/CTN").
        ' The choice still rests on FldChr5 against the measured height.
        Xsz = g.MeasureString("QTY/ 1CTN", XFont)
        If FldChr5 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "QTY/ 1CTN"
        Else
            Xsz = g.MeasureString("QTY/1CTN", XFont)
            If FldChr5 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "QTY/1CTN"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "QTY/CTN"
            End If
        End If


        ' CFT/ ! CTN
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("CFT/ 1CTN", XFont)
        ' The label written after a passing test is the text in the assignment, not necessarily
        ' the exact string that was measured.
        If FldChr6 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "CFT/1 CTN"
        Else
            Xsz = g.MeasureString("CFT/1CTN", XFont)
            If FldChr6 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "CFT/1CTN"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "CFT/CTN"
            End If
        End If

        'NW/ ! CTN
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("NW/ 1CTN", XFont)
        ' Column G repeats the same fallback with FldChr7 and the NW labels. Its right edge uses
        ' the same inner style as columns B to J.
        If FldChr7 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "NW/1 CTN"
        Else
            Xsz = g.MeasureString("NW/1CTN", XFont)
            If FldChr7 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "NW/1CTN"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "NW/CTN"
            End If
        End If

        ' GW/ ! CTN
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("GW/ 1CTN", XFont)
        If FldChr8 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "GW/1 CTN"
        Else
            Xsz = g.MeasureString("GW/1CTN", XFont)
            If FldChr8 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "GW/1CTN"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "GW/CTN"
            End If
        End If

        'S. TOTAL/CFT
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("S. TOTAL/CFT", XFont)
        If FldChr9 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "S. TOTAL/CFT"
        Else
            Xsz = g.MeasureString("S.TOTAL/CFT", XFont)
            If FldChr9 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TOTAL/CFT"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TTL/CFT"
            End If
        End If

        'S. TOTAL/NW CTN
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("S. TOTAL/NW", XFont)
        If FldChr10 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "S. TOTAL/NW"
        Else
            Xsz = g.MeasureString("S.TOTAL/NW", XFont)
            If FldChr10 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TOTAL/NW"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TTL/NW"
            End If
        End If

        'S. TOTAL/GW
        Range1 = "K" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column K is the last column, so its right edge takes the same style as the top and
        ' bottom edges, completing the outer frame that column A starts on the left.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 9
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = 9

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("S. TOTAL/GW", XFont)
        ' The height measured in this last block is still held in Xsz when the method ends, and
        ' that value is subtracted from PAGEREST. For example, PAGEREST = 500 with Xsz.Height =
        ' 16.5 leaves 483.5 of page space for the rows that follow.
        If FldChr11 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "S. TOTAL/GW"
        Else
            Xsz = g.MeasureString("S.TOTAL/NW", XFont)
            If FldChr11 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TOTAL/GW"
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TTL/GW"
            End If
        End If

        'SET ON PAGEREST

        PAGEREST = PAGEREST - Xsz.Height

    End Sub

End Class
