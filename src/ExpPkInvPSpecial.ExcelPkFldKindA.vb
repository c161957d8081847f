' Writes one detail row of eleven columns (A to K) into the Excel sheet held by oXL, taking the
' cell values from the FLD1 to FLD19 fields and the layout from LINH, FONTSZ and ExpTableStru. The
' shared counter RowTrn is advanced before writing, so each call fills the next row below the last
' one. Column D is written only under certain form options, and columns H to K depend on the print
' form. Callers must set the FLD fields, RowTrn and PAGEREST first. After the row is written,
' PAGEREST is reduced by LINH.
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop

Partial Public Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Public Sub ExcelPkFldKindA()
        ' When MTIT is "1" or "2", ExcelPkFldKind2 runs before RowTrn is advanced for this row.
        If (MTIT = "1") Or (MTIT = "2") Then Call ExcelPkFldKind2()
        XFont = New Font("TIMES NEW ROMAN", FONTSZ)
        RowTrn += 1
        ' The whole A to K span gets the same height, font and vertical alignment, so cells left
        ' empty below still match the row.
        oXL.Range("A" & RowTrn, "K" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Name = "TIMES NEW ROMAN"
        oXL.Range("A" & RowTrn, "K" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "K" & RowTrn).VerticalAlignment = 3

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9  'THẺ VI TICAL PHẢI
        ' The leading apostrophe makes Excel keep the joined text as text, so "00" & "12" shows as
        ' 0012 instead of being turned into the number 12.
        oXL.Range(Range1).Value = "'" & FLD1 & FLD2 & FLD3 & FLD4 & FLD5
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
        oXL.Range(Range1).Value = FLD6
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        ' The number of leading 0 digits sets the minimum digits shown, so under NUM5 a value of
        ' 42 displays as 00042, and under NUM it displays as 42.
        If ExpTableStru.Fld2Nbr = "NUM5" Then
            oXL.Range(Range1).Cells.NumberFormat = "00000#################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM4" Then
            oXL.Range(Range1).Cells.NumberFormat = "0000##################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM3" Then
            oXL.Range(Range1).Cells.NumberFormat = "000###################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM2" Then
            oXL.Range(Range1).Cells.NumberFormat = "00####################"
        ElseIf ExpTableStru.Fld2Nbr = "NUM" Then
            oXL.Range(Range1).Cells.NumberFormat = "0#####################"
        End If
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
        oXL.Range(Range1).Text = FLD7
        ' Column D is filled only when none of the seven OptNbr options is checked; otherwise it
        ' is left untouched.
        If OptNbr21.Checked = False And OptNbr0.Checked = False And OptNbr1.Checked = False And OptNbr2.Checked = False _
            And OptNbr3.Checked = False And OptNbr4.Checked = False And OptNbr5.Checked = False Then
            Range1 = "D" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 2
            If ExpTableStru.Fld3Nbr = "NUM5" Then
                oXL.Range(Range1).Cells.NumberFormat = "00000#################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM4" Then
                oXL.Range(Range1).Cells.NumberFormat = "0000##################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM3" Then
                oXL.Range(Range1).Cells.NumberFormat = "000###################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM2" Then
                oXL.Range(Range1).Cells.NumberFormat = "00####################"
            ElseIf ExpTableStru.Fld3Nbr = "NUM" Then
                oXL.Range(Range1).Cells.NumberFormat = "0#####################"
            End If
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
            oXL.Range(Range1).Text = FLD8
        End If

        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
        oXL.Range(Range1).Text = FLD9
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Value = FLD10 & FLD11
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
        oXL.Range(Range1).Value = FLD12
        ' For the ADVFA print form the row ends at column G, and H to K stay empty.
        If ExpTableStru.PRTFORM <> "ADVFA" Then
            Range1 = "H" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
            ' A non-blank FLD13 is joined with FLD14 as the cell value. Otherwise FLD14 is written
            ' as a number, with one decimal for OVER (12.346 shows 12.3) and two decimals
            ' otherwise (12.35).
            If Trim(FLD13) <> "" Then
                oXL.Range(Range1).Value = FLD13 + FLD14
            Else
                If ExpTableStru.FldGw = "OVER" Then
                    oXL.Range(Range1).Cells.NumberFormat = "####0.0"
                Else
                    oXL.Range(Range1).Cells.NumberFormat = "###0.00"
                End If
                oXL.Range(Range1).Value = FLD14
            End If
            Range1 = "I" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 4
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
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
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 3  'THẺ VI TICAL TRÁI
            ' Column J uses the same blank test, but no number format is set for FLD18.
            If Trim(FLD17) <> "" Then
                oXL.Range(Range1).Value = FLD17 + FLD18
            Else
                oXL.Range(Range1).Value = FLD18
            End If
            Range1 = "K" & RowTrn
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Cells.Borders(10).LineStyle = 9  'THẺ VI TICAL PHẢI
            oXL.Range(Range1).Text = FLD19
        End If
        ' Subtracting the same LINH used as this row's height keeps PAGEREST in step with the rows
        ' already placed on the page.
        PAGEREST -= LINH
    End Sub

End Class
