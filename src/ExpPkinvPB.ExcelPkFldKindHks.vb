' Builds part of an Excel sheet in a mode picked by MTIT, then underlines the current row RowTrn.
' In mode "1" it calls ExcelPkFldKindAHks once per line up to TtlLin. If OMK is nonzero it then
' switches MTIT to "M1" and calls ExcelPkMixHks. The underline's columns come from fields of the
' current Rs1 record and from ExpTableStru.PRTFORM. Mode "2" makes one call, and mode "3" does
' nothing.
Imports ADODB
Imports Microsoft.Office.Interop
Partial Public Class ExpPkinvPB
    Inherits Form

    Public Sub ExcelPkFldKindHks()
        If MTIT = "1" Then
            For xxi = 1 To TtlLin Step 1
                ExcelPkFldKindAHks()
                ' The check sits inside the loop but passes only on the last pass.
                If TtlLin = xxi And OMK <> 0 Then
                    MTIT = "M1"
                    ExcelPkMixHks()
                End If
            Next
            ' With NMK "Y", column A and the range D through M are underlined separately, so B and
            ' C get no border. Here and below, the range ends at G instead of M when PRTFORM is
            ' "ADVFA".
            If Not IsDBNull(Rs1.Fields("NMK").Value) AndAlso Rs1.Fields("NMK").Value = "Y" Then
                Range1 = "A" & RowTrn
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "D" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "D" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            ElseIf Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                ' PK1 nonzero with PK2, NW and GW all zero starts the border at B.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            ElseIf Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0 Then
                ' This branch draws the same range as the PK1-nonzero branch above.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            Else
                ' Every other record is underlined from column A.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "A" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        End If


        ' Mode "1" leaves MTIT as "1" or "M1", so this block never runs after mode "1".
        If MTIT = "2" Then
            ExcelPkFldKindAHks()
        End If


        If MTIT = "3" Then
        End If
    End Sub
End Class
