' Writes packing detail rows into the Excel sheet according to the MTIT mode, then draws a bottom
' border under row RowTrn. In mode "1" it calls ExcelPkFldKindAHks once per line and may finish
' with the mixed section from ExcelPkMixHks. The Rs19 fields NMK, PK1, PK2, NW and GW pick which
' columns get the border. PRTFORM "ADVFA" ends the border at column G instead of K.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Public Sub ExcelPkFldKindHks()
        If MTIT = "1" Then
            ' If TtlLin is zero the loop body never runs, but the border below is still drawn.
            For i = 1 To TtlLin
                ExcelPkFldKindAHks()
                ' On the last pass with a nonzero OMK, MTIT becomes "M1", so the mode "2" check
                ' further down fails and the mixed section is written only once.
                If TtlLin = i And OMK <> 0 Then
                    MTIT = "M1"
                    ExcelPkMixHks()
                End If
            Next i

            ' A null NMK skips the border entirely.
            If IsDBNull(Rs19.Fields("NMK").Value) = False Then
                If Rs19.Fields("NMK").Value = "Y" Then
                    ' For NMK "Y" the border covers A and then D onward, leaving B and C open;
                    ' e.g. RowTrn 12 with ADVFA gives A12 and D12:G12.
                    Range1 = "A" & RowTrn
                    oXL.Range(Range1).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    If ExpTableStru.PRTFORM <> "ADVFA" Then
                        Range1 = "D" & RowTrn
                        Range2 = "K" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    Else
                        Range1 = "D" & RowTrn
                        Range2 = "G" & RowTrn
                        oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                    End If
                Else
                    ' When PK2, NW and GW are all zero, this branch and the next both start the
                    ' border at B, whatever PK1 holds.
                    If Rs19.Fields("PK1").Value <> 0 And Rs19.Fields("PK2").Value = 0 And Rs19.Fields("NW").Value = 0 And Rs19.Fields("GW").Value = 0 Then
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "K" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    ElseIf Rs19.Fields("PK1").Value = 0 And Rs19.Fields("PK2").Value = 0 And Rs19.Fields("NW").Value = 0 And Rs19.Fields("GW").Value = 0 Then
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "B" & RowTrn
                            Range2 = "K" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "B" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    Else
                        ' Any other mix of values gets a full-width border from column A.
                        If ExpTableStru.PRTFORM <> "ADVFA" Then
                            Range1 = "A" & RowTrn
                            Range2 = "K" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        Else
                            Range1 = "A" & RowTrn
                            Range2 = "G" & RowTrn
                            oXL.Range(Range1, Range2).Cells.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = 1
                        End If
                    End If
                End If
            End If
        End If

        ' Mode "2" writes a single row and draws no border.
        If MTIT = "2" Then
            ExcelPkFldKindAHks()
        End If

        If MTIT = "3" Then

        End If
    End Sub

End Class
