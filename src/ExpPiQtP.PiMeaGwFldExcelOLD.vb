' Writes one detail row into an Excel sheet from the current record of Rs1, reading column choices
' from the form's option buttons. The record's fields become the strings FLD1 to FLD11, which land
' in cells A to K of the next row, RowTrn. Along the way the method classifies the two reference
' columns for leading zeros and adds each line's computed share to the running totals TTMEA, TTNW
' and TTGW. Before each call the caller must have Rs1 on the record to print and oXL holding the
' sheet. RowTrn, Rect and PAGEREST carry state between calls, since each call advances or reduces
' them by one row.
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports Microsoft.Office.Interop.Excel.XlLineStyle

Partial Public Class ExpPiQtP
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the FLD variables from Rs1, sets the format of cells A to K on row RowTrn and writes
    ''' them, then books the row against Rect and PAGEREST.
    ''' </summary>
    Public Sub PiMeaGwFldExcelOLD()
        ' 15.2851 is the same height the method gives each cell and later takes from PAGEREST.
        LINH = 15.2851
        ' RowTrn is advanced before anything is written, so on entry it must point at the last row
        ' already used.
        RowTrn = RowTrn + 1

        If OptIndex1.Checked = True Then
            ' "####" prints the whole number with no padding and a dot is appended, so 12 becomes
            ' "12.".
            FLD1 = Microsoft.VisualBasic.Format(Rs1.Fields("CSREC").Value, "####") & "."

        Else

            FLD1 = Microsoft.VisualBasic.Format(Rs1.Fields("ITMREC").Value, "####") & "."

        End If

        ' OptNbr10 skips the selection chain and leaves both reference columns blank; the jump
        ' still runs the classification below, which gives "CHR" for the empty strings.
        If OptNbr10.Checked = True Then
            FLD2 = ""
            FLD3 = ""
            GoTo ZZZ
        End If

        ' Options 1 to 3 fill one column, options 4 to 9 fill two columns from NBR, OURNBR,
        ' FCTYNBR and PINBR, and when none is checked PINBR is shown alone.
        If OptNbr1.Checked = True Then

            FLD2 = Rs1.Fields("NBR").Value
            FLD3 = ""

        ElseIf OptNbr2.Checked = True Then

            FLD2 = Rs1.Fields("OURNBR").Value
            FLD3 = ""

        ElseIf OptNbr3.Checked = True Then

            FLD2 = Rs1.Fields("FCTYNBR").Value
            FLD3 = ""

        ElseIf OptNbr4.Checked = True Then

            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = Rs1.Fields("NBR").Value

        ElseIf OptNbr5.Checked = True Then

            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = Rs1.Fields("OURNBR").Value

        ElseIf OptNbr6.Checked = True Then

            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = Rs1.Fields("FCTYNBR").Value

        ElseIf OptNbr7.Checked = True Then

            FLD2 = Rs1.Fields("NBR").Value
            FLD3 = Rs1.Fields("OURNBR").Value

        ElseIf OptNbr8.Checked = True Then

            FLD2 = Rs1.Fields("NBR").Value
            FLD3 = Rs1.Fields("FCTYNBR").Value

        ElseIf OptNbr9.Checked = True Then

            FLD2 = Rs1.Fields("OURNBR").Value
            FLD3 = Rs1.Fields("FCTYNBR").Value

        Else

            FLD2 = Rs1.Fields("PINBR").Value
            FLD3 = ""

        End If

ZZZ:

        ' A numeric value is classified by how many leading zeros it has, so column B can get a
        ' number format that shows them again. For example "000123" fails the five-zero test
        ' ("00012") and the four-zero test ("0001") but passes the three-zero test, giving NUM3.
        If IsNumeric(FLD2) Then

            ' The tests run from the longest run of zeros to the shortest, because a value
            ' starting "00000" would also pass every shorter test.
            If Trim(Mid(FLD2, 1, 5)) = "00000" Then
                Fld2Nbr = "NUM5"

            ElseIf Trim(Mid(FLD2, 1, 4)) = "0000" Then
                Fld2Nbr = "NUM4"

            ElseIf Trim(Mid(FLD2, 1, 3)) = "000" Then
                Fld2Nbr = "NUM3"

            ElseIf Trim(Mid(FLD2, 1, 2)) = "00" Then
                Fld2Nbr = "NUM2"

            ElseIf Trim(Mid(FLD2, 1, 1)) = "0" Then
                Fld2Nbr = "NUM"

            Else
                Fld2Nbr = "CHR"

            End If

        Else

            ' Non-numeric or empty values become "CHR", and CHR cells get no NumberFormat below.
            Fld2Nbr = "CHR"

        End If

        ' FLD3 goes through the same leading-zero classification as FLD2, and the result drives
        ' the format of column C.
        If IsNumeric(FLD3) Then


            If Trim(Mid(FLD3, 1, 5)) = "00000" Then
                Fld3Nbr = "NUM5"

            ElseIf Trim(Mid(FLD3, 1, 4)) = "0000" Then
                Fld3Nbr = "NUM4"

            ElseIf Trim(Mid(FLD3, 1, 3)) = "000" Then
                Fld3Nbr = "NUM3"

            ElseIf Trim(Mid(FLD3, 1, 2)) = "00" Then
                Fld3Nbr = "NUM2"

            ElseIf Trim(Mid(FLD3, 1, 1)) = "0" Then
                Fld3Nbr = "NUM"

            Else
                Fld3Nbr = "CHR"

            End If

        Else

            Fld3Nbr = "CHR"

        End If

        ' QTY is the line's count and is used as the multiplier in the three computed columns
        ' below.
        FLD4 = Trim(Rs1.Fields("QTY").Value)

        ' Only when TtlLin is 0 or 1 does the row get unit quantity, pack and weight values and
        ' add to the totals. Otherwise those columns are blanked.
        If TtlLin <= 1 Then

            FLD5 = Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "####0")

            FLD6 = Microsoft.VisualBasic.Format(Rs1.Fields("PACK").Value, "#0.000")

            FLD7 = Microsoft.VisualBasic.Format(Rs1.Fields("NW").Value, "##0.00")

            FLD8 = Microsoft.VisualBasic.Format(Rs1.Fields("GW").Value, "##0.00")

            ' The checks stop a DBNull value or a zero QNTY from reaching the division. The
            ' computation rounds PACK to two decimals and QNTY to a whole number before dividing,
            ' then multiplies by QTY. For example PACK 0.5, QNTY 10 and QTY 40 give 0.5 / 10 * 40
            ' = 2.00.
            If Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("PACK").Value) AndAlso Rs1.Fields("PACK").Value <> 0 Then
                FLD9 = Microsoft.VisualBasic.Format((Microsoft.VisualBasic.Format(Rs1.Fields("PACK").Value, "##0.00") / Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "#####")) * Rs1.Fields("QTY").Value, "###,##0.00")
                ' TTMEA keeps its value across calls, and each qualifying row adds the same amount
                ' shown in FLD9. The total is stored back as a string with a thousands separator.
                TTMEA = Microsoft.VisualBasic.Format(TTMEA + ((Microsoft.VisualBasic.Format(Rs1.Fields("PACK").Value, "##0.00") / Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "#####")) * Rs1.Fields("QTY").Value), "###,##0.00")
            Else
                ' When the guard fails the cell is left empty and TTMEA is unchanged.
                FLD9 = ""
            End If

            ' The net weight column follows the same pattern as FLD9: NW per QNTY, times QTY,
            ' added to TTNW.
            If Not IsDBNull(Rs1.Fields("NW").Value) AndAlso Rs1.Fields("NW").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 Then
                FLD10 = Microsoft.VisualBasic.Format((Microsoft.VisualBasic.Format(Rs1.Fields("NW").Value, "##0.00") / Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "#####")) * Rs1.Fields("QTY").Value, "###,##0.00")
                TTNW = Microsoft.VisualBasic.Format(TTNW + ((Microsoft.VisualBasic.Format(Rs1.Fields("NW").Value, "##0.00") / Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "#####")) * Rs1.Fields("QTY").Value), "###,##0.00")
            Else
                FLD10 = ""
            End If

            ' The gross weight column does the same with GW and adds to TTGW.
            If Not IsDBNull(Rs1.Fields("GW").Value) AndAlso Rs1.Fields("GW").Value <> 0 AndAlso Not IsDBNull(Rs1.Fields("QNTY").Value) AndAlso Rs1.Fields("QNTY").Value <> 0 Then
                FLD11 = Microsoft.VisualBasic.Format((Microsoft.VisualBasic.Format(Rs1.Fields("GW").Value, "##0.00") / Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "#####")) * Rs1.Fields("QTY").Value, "###,##0.00")
                TTGW = Microsoft.VisualBasic.Format(TTGW + ((Microsoft.VisualBasic.Format(Rs1.Fields("GW").Value, "##0.00") / Microsoft.VisualBasic.Format(Rs1.Fields("QNTY").Value, "#####")) * Rs1.Fields("QTY").Value), "###,##0.00")
            Else
                FLD11 = ""
            End If

        Else

            ' FLD7 and FLD9 get six spaces and the rest get empty strings, so nothing is added to
            ' any total.
            FLD5 = ""
            FLD6 = ""
            FLD7 = Space(6)
            FLD8 = ""
            FLD9 = Space(6)
            FLD10 = ""
            FLD11 = ""

        End If

        ' Str puts a leading space before a positive number and Trim removes it, so row 7 gives
        ' "A7".
        Range1 = "A" & Trim(Str(RowTrn))
        ' -4108 and -4152 are Excel's center and right alignment constants.
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        ' Every cell gets a right border, but only A and E also get a left border. The bottom
        ' border is drawn only when TtlLin is 0.
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        ' The row height matches the 15.2851 taken from PAGEREST at the end, which keeps the page
        ' bookkeeping in step with the sheet.
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD1
        Range1 = "B" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4152
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' The count of leading 0 placeholders matches the zeros found earlier, so a stored 123
        ' from "000123" shows as "000123". CHR values set no format here.
        If Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        ElseIf Fld2Nbr = "NUM4" Then
            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
        ElseIf Fld2Nbr = "NUM3" Then
            oXL.Range(Range1).Cells.NumberFormat = "000###################"
        ElseIf Fld2Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00####################"
        ElseIf Fld2Nbr = "NUM" Then
            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
        End If
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Text = FLD2

        Range1 = "C" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4152
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        ' Column C takes its format from Fld3Nbr using the same five formats as column B.
        If Fld3Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        ElseIf Fld3Nbr = "NUM4" Then
            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
        ElseIf Fld3Nbr = "NUM3" Then
            oXL.Range(Range1).Cells.NumberFormat = "000###################"
        ElseIf Fld3Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00####################"
        ElseIf Fld3Nbr = "NUM" Then
            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
        End If
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Text = FLD3

        ' Column D shows the QTY text centered.
        Range1 = "D" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Text = FLD4

        Range1 = "E" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        ' Columns E to K are written through Value, unlike B to D, which are written through Text.
        oXL.Range(Range1).Value = FLD5

        Range1 = "F" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD6

        Range1 = "G" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD7

        Range1 = "H" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD8

        Range1 = "I" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD9

        Range1 = "J" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD10

        Range1 = "K" & Trim(Str(RowTrn))
        oXL.Range(Range1).HorizontalAlignment = -4108
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = -4108
        oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = xlContinuous
        If TtlLin = 0 Then oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD11

        ' Rect counts the rows this method has written.
        Rect = Rect + 1

        ' PAGEREST shrinks by one row height per call, so the caller can see how much page space
        ' is left.
        PAGEREST = PAGEREST - 15.2851

    End Sub

End Class
