' Writes a report title block into an Excel sheet through oXL, choosing the title text from Para
' and laying out cells only when MTIT is "1". Each written row advances the shared row counter
' RowTrn. The height of each row is measured with g and XFont and subtracted from PAGEREST, so
' later output can track the remaining page space.
Imports System.Drawing.Font
Imports System.Drawing.Graphics
Imports ADODB
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ExpOdrToHistory

Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' oXL and g are used without checks when MTIT is "1", so both have to be set before this is
    ''' called in that case.
    ''' </summary>
    Sub PftTitleExcelB()
        ' Any other Para value leaves PIQTTLE as the previous call set it.
        If Para = "TOTAL" Then PIQTTLE = "總體 " & MCSTM & " " & CacPeriods & "年度接單統計 "
        If Para = "CSBUY" Then PIQTTLE = "客戶 " & MCSTM & " " & CacPeriods & "年度接單統計 "
        If Para = "FABUY" Then PIQTTLE = "工廠 " & MCSTM & " " & CacPeriods & "年度下單統計 "
        If MTIT = "1" Then
            XFont = New System.Drawing.Font("標楷體", 17)
            ' RowTrn is advanced before use, so it holds the last written row; starting at 0, the
            ' title lands in row 1 and the reference and date in row 2.
            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 3
            oXL.Range(Range1).Font.Name = "標楷體"
            oXL.Range(Range1).Font.Size = 17
            oXL.Range(Range1).Font.Bold = True
            oXL.Range(Range1).Font.Underline = True
            oXL.Range(Range1).RowHeight = g.MeasureString(PIQTTLE, XFont).Height * 1.5
            oXL.Range(Range1).Value = PIQTTLE
            ' The same 1.5-times height set on the title row is taken from PAGEREST, keeping the
            ' two in step.
            PAGEREST = PAGEREST - g.MeasureString(PIQTTLE, XFont).Height * 1.5

            RowTrn = RowTrn + 1
            Range1 = "A" & RowTrn
            Range2 = "E" & RowTrn
            ' The font is switched to 11pt before measuring so the second row's height reflects
            ' the smaller text.
            XFont = New System.Drawing.Font("TIMES NEW ROMAN", 11)
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = g.MeasureString("OUR REF:", XFont).Height
            oXL.Range(Range1).Value = "OUR REF: " & MCSTM
            ' This uses the same RowTrn as the reference cell, so this RowHeight replaces the
            ' earlier one.
            Range1 = "F" & RowTrn
            Range2 = "H" & RowTrn
            oXL.Range(Range1, Range2).Merge()
            oXL.Range(Range1).HorizontalAlignment = 2
            oXL.Range(Range1).Font.Name = "TIMES NEW ROMAN"
            oXL.Range(Range1).Font.Size = 11
            oXL.Range(Range1).Font.Bold = False
            oXL.Range(Range1).Font.Underline = False
            oXL.Range(Range1).RowHeight = g.MeasureString("DATE :  ", XFont).Height
            oXL.Range(Range1).Value = "DATE :  " & Format(Today, "yyyy / MM / dd")
            ' The reference and date share one row, so only one line height is subtracted from
            ' PAGEREST.
            PAGEREST = PAGEREST - g.MeasureString("DATE : OUR REF  ", XFont).Height
        End If
        If MTIT = "1-X" Then

        End If
        If MTIT = "2" Then

        End If
    End Sub

End Class
