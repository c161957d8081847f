' Writes the current record's packing lines to the Excel sheet in the mode held in MTIT, then
' underlines row RowTrn. In mode "1" it calls ExcelPkFldKindAHks once per line up to TtlLin. On
' the last line, when OMK is non-zero, it switches MTIT to "M1" and hands off to ExcelPkMixHks.
' The underline's extent depends on fields of Rs1 and on whether the print form is "ADVFA".
Imports ADODB
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Sub ExcelPkFldKindHks()

        If MTIT = "1" Then
            For xxi = 1 To TtlLin
                ExcelPkFldKindAHks()
                ' The mode changes only on the final pass, and once MTIT is "M1" the later checks
                ' for "2" and "3" no longer match.
                If TtlLin = xxi And OMK <> 0 Then
                    MTIT = "M1"
                    ExcelPkMixHks()
                End If
            Next
            ' When NMK is "Y", the underline is split: column A alone, plus D through M. Columns B
            ' and C are left without it.
            If Not IsDBNull(Rs1!NMK) AndAlso Rs1!NMK = "Y" Then

                Range1 = "A" & RowTrn
                oXL.Range(Range1).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                ' ADVFA layouts end at column G and the others at M, so each underline stops at
                ' that edge.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "D" & RowTrn
                    Range2 = "M" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "D" & RowTrn
                    Range2 = "G" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            ElseIf Rs1!PK1 <> 0 And Rs1!PK2 = 0 And Rs1!NW = 0 And Rs1!GW = 0 Then
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            ElseIf Rs1!PK1 = 0 And Rs1!PK2 = 0 And Rs1!NW = 0 And Rs1!GW = 0 Then

                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "M" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

            Else
                ' Any other record is underlined across the full width, starting at column A.
                If ExpTableStru.PRTFORM <> "ADVFA" Then
                    Range1 = "A" & RowTrn
                    Range2 = "M" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "A" & RowTrn
                    Range2 = "G" & RowTrn

                    oXL.Range(Range1, Range2).Cells.Borders(Microsoft.Office.Interop.Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If

            End If
        End If
        ' Mode "2" writes a single line and adds no underline.
        If MTIT = "2" Then
            ExcelPkFldKindAHks()
        End If
        If MTIT = "3" Then
        End If
    End Sub


End Class
