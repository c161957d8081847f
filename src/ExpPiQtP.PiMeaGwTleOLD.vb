' Writes one header row of column titles into the Excel range object oXL, covering record number,
' one or two number columns, quantity, per-carton quantity, volume and weights, and subtotals,
' spread over columns A to K. It reads shared form state: the row counter RowTrn, the font size
' FONTSZ, a Graphics object g, per-column limits FldChr1 to FldChr11, the extra allowance EaMLen
' and the OptNbr radio buttons. It writes back RowTrn, the NBRATLE/NBRBTLE title strings and
' PAGEREST. oXL and g must be ready before the call, because every step uses them. On return
' RowTrn points at the header row and PAGEREST has shrunk by that row's height.
#Region "Imports"

Imports System
Imports System.Math
Imports ADODB
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports Excel = Microsoft.Office.Interop.Excel

#End Region

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

#Region " Preview "

    ''' <summary>
    ''' Every column follows the same pattern. The cell is formatted first. Then up to three title
    ''' forms are tried, longest first. The first form whose measured Height is no more than the
    ''' column's FldChr limit is kept, and the last form is written without a test.
    ''' </summary>
    Sub PiMeaGwTleOLD()

        ' Moves to a fresh sheet row so the header does not overwrite the row written before it.
        ' Every cell address below is built from this value.
        RowTrn += 1
        Range1 = "A" & CStr(RowTrn)
        ' Each cell gets centred, non-bold Times New Roman at FONTSZ with a continuous right
        ' border, which draws a vertical rule after the column. Top and bottom borders are cleared
        ' so no horizontal line is drawn on this row.
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone
        ' Only column A clears its left edge. Later columns take their left rule from the previous
        ' column's right border.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.Constants.xlNone

        ' The Font is rebuilt from the same name and FONTSZ as the cell formatting, so the
        ' measurement uses the font the cell will show.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("REC.", XFont)
        ' Example: if FldChr1 is 20 and "REC." measures 14 high, the test passes, the row height
        ' becomes 14 and the cell reads "REC.". If FldChr1 is 10, the test fails and "Rec." is
        ' measured next.
        If FldChr1 >= Xsz.Height Then
            ' Setting RowHeight through a single cell sets the height of the whole row. Each later
            ' column therefore overwrites this value, and column K's setting is the one that
            ' remains.
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "REC."
        Else
            Xsz = g.MeasureString("Rec.", XFont)
            If FldChr1 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "Rec."
            Else
                ' The last fallback is written untested, and its row height comes from the "Rec."
                ' measurement because "#" itself is never measured.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "#"
            End If
        End If

        ' Picks the title text for columns B and C. OptNbr0 to OptNbr3 give one number title and
        ' OptNbr10 gives empty titles. OptNbr4 to OptNbr9 give a pair: the NBRA titles go to
        ' column B and the NBRB titles to column C. Each title has a long, medium and short form
        ' for the three-step fit test. If no option is checked, the titles keep the values they
        ' held before.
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
            ' With empty titles column B is still formatted, measured and written, just with no
            ' text.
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

        Range1 = "B" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        ' Same fit test as column A, but with the number title chosen above.
        Xsz = g.MeasureString(NBRATLE1, XFont)
        If FldChr2 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = NBRATLE1
        Else
            Xsz = g.MeasureString(NBRATLE2, XFont)
            ' Only this column adds EaMLen to its limit, and only in the second test. The medium
            ' title can therefore pass even when FldChr2 alone would reject it, while the first
            ' test uses FldChr2 unchanged.
            If (FldChr2 + EaMLen) >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE2
            Else
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRATLE3
            End If
        End If

        ' Column C is written only when none of OptNbr0 to OptNbr3 or OptNbr10 is checked, which
        ' covers the paired options OptNbr4 to OptNbr9. For single or empty number options the
        ' cell is left untouched. This is why those options can leave NBRBTLE holding older values
        ' without them being shown.
        If OptNbr10.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False And OptNbr3.Checked = False Then

            Range1 = "C" & CStr(RowTrn)
            oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = FONTSZ
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

            XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
            Xsz = g.MeasureString(NBRBTLE1, XFont)
            ' The fit test against FldChr3 follows the same three-step order as the other columns.
            If FldChr3 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = NBRBTLE1
            Else
                Xsz = g.MeasureString(NBRBTLE2, XFont)
                If FldChr3 >= Xsz.Height Then
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE2
                Else
                    oXL.Range(Range1).RowHeight = Xsz.Height
                    oXL.Range(Range1).Value = NBRBTLE3
                End If
            End If

        End If

        ' Quantity column. It falls back from "QUANTITY" to "QT'Y" and then to "Qty".
        Range1 = "D" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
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

        ' Per-carton quantity. Each fallback only removes a space or the "1", so the three forms
        ' differ very little.
        Range1 = "E" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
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

        ' Per-carton volume in cubic feet, with the same narrowing pattern as column E, judged
        ' against FldChr6.
        Range1 = "F" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("CFT/ 1CTN", XFont)
        ' The pass branch writes its text after measuring the spaced form above. The row height
        ' comes from that measurement.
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

        ' Net weight per carton, tested against FldChr7 in the same order as column F.
        Range1 = "G" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("NW/ 1CTN", XFont)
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

        ' Gross weight per carton, tested against FldChr8.
        Range1 = "H" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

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

        ' Subtotal of volume. The last fallback abbreviates TOTAL to TTL instead of dropping a
        ' space.
        Range1 = "I" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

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

        ' Subtotal of net weight, with the same three forms and order as column I, tested against
        ' FldChr10.
        Range1 = "J" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlContinuous
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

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

        ' Subtotal of gross weight, and the last column of the header.
        Range1 = "K" & CStr(RowTrn)
        oXL.Range(Range1).HorizontalAlignment = Excel.Constants.xlCenter
        oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = Excel.Constants.xlCenter
        ' As the final column, K clears its right border as well, so no rule is drawn past the
        ' table's last column.
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = Excel.Constants.xlNone
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeTop).LineStyle = Excel.Constants.xlNone

        XFont = New System.Drawing.Font("TIMES NEW ROMAN", FONTSZ)
        Xsz = g.MeasureString("S. TOTAL/GW", XFont)
        ' This is the last measurement in the method. The Xsz it leaves behind is the value used
        ' for the page-space update below.
        If FldChr11 >= Xsz.Height Then
            oXL.Range(Range1).RowHeight = Xsz.Height
            oXL.Range(Range1).Value = "S. TOTAL/GW"
        Else
            Xsz = g.MeasureString("S.TOTAL/GW", XFont)
            If FldChr11 >= Xsz.Height Then
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TOTAL/GW"
            Else
                ' In this fallback branch, Xsz still holds the "S.TOTAL/GW" measurement, so the
                ' row height and the page deduction both use that height.
                oXL.Range(Range1).RowHeight = Xsz.Height
                oXL.Range(Range1).Value = "S.TTL/GW"
            End If
        End If

        ' Xsz now holds the height last assigned to RowHeight, which is column K's. Subtracting it
        ' keeps PAGEREST in step with the height the header row actually ends up with. Example: if
        ' column K settles at 14, PAGEREST drops by exactly 14.
        PAGEREST -= Xsz.Height

    End Sub

#End Region

End Class
