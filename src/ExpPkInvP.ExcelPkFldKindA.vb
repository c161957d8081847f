Imports PELNEREX.clsPkLnk

Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

    ''' <summary>
    ''' Per-row inputs read by ExcelPkFldKindA; they keep their last values between calls, so a
    ''' field the caller does not reset is written again on the next row.
    ''' </summary>
    Dim FONTSZ As Object
    Dim FLD1 As Object
    Dim FLD2 As Object
    Dim FLD3 As Object
    Dim FLD4 As Object
    Dim FLD5 As Object
    Dim FLD6 As Object
    Dim FLD7 As Object
    Dim FLD8 As Object
    Dim FLD9 As Object
    Dim FLD10 As Object
    Dim FLD11 As Object
    Dim FLD12 As Object
    Dim FLD13 As Object
    Dim FLD14 As Object
    Dim FLD15 As Object
    Dim FLD16 As Object
    Dim FLD17 As Object
    Dim FLD18 As Object
    Dim FLD19 As Object

#End Region

#Region "PROCEDURE FOR Pack List "

    Sub ExcelPkFldKindA()
        ' When MTIT is "1" or "2", ExcelPkFldKind2 runs before this row is written.
        If MTIT = "1" Or MTIT = "2" Then ExcelPkFldKind2()
        ' CSng fails if FONTSZ holds something that cannot convert to a number.
        XFont = New System.Drawing.Font("TIMES NEW ROMAN", CSng(FONTSZ))
        ' RowTrn must point at the last written row on entry; 10 means this row goes to row 11.
        RowTrn = RowTrn + 1
        oXL.Range("A" & RowTrn, "K" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "K" & RowTrn).VerticalAlignment = 3
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = 9
        ' The leading apostrophe makes Excel keep the joined FLD1 to FLD5 as text, so a value like
        ' "0012" keeps its leading zeros.
        oXL.Range(Range1).Value = "'" & FLD1 & FLD2 & FLD3 & FLD4 & FLD5

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Value = FLD6

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        ' Fld2Nbr sets how many digits are always shown: NUM5 displays 42 as 00042, NUM shows it
        ' as 42. Any other value leaves the cell's format unchanged.
        If ExpTableStru.Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        Else
            If ExpTableStru.Fld2Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            Else
                If ExpTableStru.Fld2Nbr = "NUM3" Then
                    oXL.Range(Range1).Cells.NumberFormat = "000###################"
                Else
                    If ExpTableStru.Fld2Nbr = "NUM2" Then
                        oXL.Range(Range1).Cells.NumberFormat = "00####################"
                    Else
                        If ExpTableStru.Fld2Nbr = "NUM" Then
                            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                        End If
                    End If
                End If
            End If
        End If
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Text = FLD7

        ' Column D is written only when none of the seven OptNbr options is checked; otherwise it
        ' is left untouched for this row.
        If Not OptNbr21.Checked And Not OptNbr0.Checked And Not OptNbr1.Checked And Not OptNbr2.Checked And Not OptNbr3.Checked And Not OptNbr4.Checked And Not OptNbr5.Checked Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            If ExpTableStru.Fld3Nbr = "NUM5" Then
                oXL.Range(Range1).Cells.NumberFormat = "00000#################"
            Else
                If ExpTableStru.Fld3Nbr = "NUM4" Then
                    oXL.Range(Range1).Cells.NumberFormat = "0000##################"
                Else
                    If ExpTableStru.Fld3Nbr = "NUM3" Then
                        oXL.Range(Range1).Cells.NumberFormat = "000###################"
                    Else
                        If ExpTableStru.Fld3Nbr = "NUM2" Then
                            oXL.Range(Range1).Cells.NumberFormat = "00####################"
                        Else
                            If ExpTableStru.Fld3Nbr = "NUM" Then
                                oXL.Range(Range1).Cells.NumberFormat = "0#####################"
                            End If
                        End If
                    End If
                End If
            End If
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            oXL.Range(Range1).Text = FLD8
        End If

        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Text = FLD9

        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        ' Column F gets no right border, unlike the columns around it.
        oXL.Range(Range1).Value = FLD10 & FLD11

        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
        oXL.Range(Range1).Value = FLD12

        ' With print form "ADVFA", columns H to K are skipped, including K's outer border.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            ' A non-blank FLD13 is combined with FLD14 and no number format is set; otherwise
            ' FLD14 alone is shown as a number.
            If Trim(FLD13) <> "" Then
                oXL.Range(Range1).Value = FLD13 + FLD14
            Else
                ' FldGw "OVER" gives one decimal, so 3.456 shows as 3.5; any other setting shows
                ' 3.46.
                If ExpTableStru.FldGw = "OVER" Then
                    oXL.Range(Range1).Cells.NumberFormat = "####0.0"
                Else
                    oXL.Range(Range1).Cells.NumberFormat = "###0.00"
                End If
                oXL.Range(Range1).Value = FLD14
            End If

            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If Trim(FLD15) <> "" Then
                oXL.Range(Range1).Value = FLD15 + FLD16
            Else
                If ExpTableStru.FldGw = "OVER" Then
                    oXL.Range(Range1).Cells.NumberFormat = "####0.0"
                Else
                    oXL.Range(Range1).Cells.NumberFormat = "###0.00"
                End If
                oXL.Range(Range1).Value = FLD16
            End If

            Range1 = "J" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 3
            If Trim(FLD17) <> "" Then
                oXL.Range(Range1).Value = FLD17 + FLD18
            Else
                oXL.Range(Range1).Value = FLD18
            End If

            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            ' Style 9 here matches the left edge of column A, framing the row, while inner
            ' separators use style 3.
            oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = 9
            oXL.Range(Range1).Text = FLD19
        End If
        ' Subtracts the same height just applied to the row.
        PAGEREST = PAGEREST - LINH
    End Sub

#End Region

End Class
