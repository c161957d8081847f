' Drives an Excel sheet row by row through ExcelPkFldKindA, choosing the mode by MTIT. In mode "1"
' it calls ExcelPkFldKindA once per line up to TtlLin, adds ExcelPkMix after the last line when
' OMK is nonzero, then borders row RowTrn across a span picked from the Rs1 record and PRTFORM.
' Mode "2" calls ExcelPkFldKindA once without a border.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Form-level counter, so its current value stays visible to the partial class's other members
    ''' while ExcelPkFldKindA runs.
    ''' </summary>
    Dim xxi As Integer
    Public Sub ExcelPkFldKind()
        If MTIT = "1" Then
            XFont = New Font("TIMES NEW ROMAN", FONTSZ)
            ' With TtlLin at zero or below, neither ExcelPkFldKindA nor ExcelPkMix runs, but the
            ' border still does.
            For xxi = 1 To TtlLin
                ExcelPkFldKindA()
                If TtlLin = xxi And OMK <> 0 Then
                    ' Resetting MTIT to "M1" means the mode "2" check below cannot also fire in
                    ' this call.
                    MTIT = "M1" : ExcelPkMix()
                End If
            Next
            ' A record flagged NMK = "Y" borders A and D onward, leaving B and C unmarked.
            If Not IsDBNull(Rs1.Fields("NMK").Value) And Rs1.Fields("NMK").Value = "Y" Then
                Range1 = "A" & RowTrn
                oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
                ' The ADVFA layout ends the span at column G instead of K.
                If PRTFORM <> "ADVFA" Then
                    Range1 = "D" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                Else
                    Range1 = "D" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                End If
            Else
                ' PK1 = 5 with PK2, NW and GW at zero starts the span at B, like the all-zero
                ' case; any other mix starts at A.
                If Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                    If PRTFORM <> "ADVFA" Then
                        Range1 = "B" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                    Else
                        Range1 = "B" & RowTrn
                        Range2 = "G" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                    End If
                Else
                    If Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                        If PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "K" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
                        End If
                    Else
                        If PRTFORM <> "ADVFA" Then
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
        End If
        If MTIT = "2" Then ExcelPkFldKindA()
        If MTIT = "3" Then
        End If
    End Sub

End Class
