' Writes the packing table into the Excel sheet, with the table's layout chosen by the mode in
' MTIT. In mode "1" it runs ExcelPkFldKindA once per line up to TtlLin, may run ExcelPkMix after
' the last line, and then draws a bottom border on row RowTrn whose column span depends on the
' current Rs1 record. Mode "2" runs ExcelPkFldKindA only once.
Partial Public Class ExpPkInvPSpecial
    Inherits Form

    ''' <summary>
    ''' This is a class-level loop index, so it keeps its last value after the loop ends.
    ''' </summary>
    Dim xxi As Integer
    Dim OMK As Object
    Dim FONTSZ As Object
    Dim MTIT As Object
    Dim Range1, Range2 As Object

    Public Sub ExcelPkFldKind()
        '----------------------Table
        If MTIT = "1" Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            For xxi = 1 To TtlLin
                Call ExcelPkFldKindA()
                If TtlLin = xxi And OMK <> 0 Then
                    ' Because MTIT becomes "M1" here, the mode "2" check further down cannot also
                    ' match.
                    MTIT = "M1"
                    Call ExcelPkMix()
                End If
            Next xxi
            '=========bottom Line
            If Not IsDBNull(Rs1.Fields("NMK").Value) _
                   AndAlso Rs1.Fields("NMK").Value = "Y" Then
                Range1 = "A" & RowTrn
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "D" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                Else
                    Range1 = "D" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                End If

            ElseIf Rs1.Fields("PK1").Value <> 0 _
                         And Rs1.Fields("PK2").Value = 0 _
                         And Rs1.Fields("NW").Value = 0 _
                         And Rs1.Fields("GW").Value = 0 Then
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                End If
            Else
                ' When all four values are zero, the line also starts at B. Any other mix of
                ' values starts it at A.
                If Rs1.Fields("PK1").Value = 0 _
                   And Rs1.Fields("PK2").Value = 0 _
                   And Rs1.Fields("NW").Value = 0 _
                   And Rs1.Fields("GW").Value = 0 Then
                    If ExpTableStru.PRTFORM <> "ADVFA" Then
                        Range1 = "B" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                    Else
                        Range1 = "B" & RowTrn
                        Range2 = "G" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                    End If
                Else
                    If ExpTableStru.PRTFORM <> "ADVFA" Then
                        Range1 = "A" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                    Else
                        Range1 = "A" & RowTrn
                        Range2 = "G" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                    End If
                End If
            End If
        End If
        '----------------------
        If MTIT = "2" Then
            Call ExcelPkFldKindA()
        End If
        '----------------------Analysis
        If MTIT = "3" Then
        End If
    End Sub

End Class
