' Writes a packing list's lines to an Excel sheet and then draws a bottom border under row RowTrn.
' In mode "1", ExcelPkFldKindA runs once per line from 1 to TtlLin, and ExcelPkMix may run after
' the last one. The border's span depends on the Rs1 fields and on PRTFORM. Mode "2" makes a
' single ExcelPkFldKindA call, and mode "3" does nothing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Line counter for the mode "1" loop, kept as a field rather than a local.
    ''' </summary>
    Private xxi As Integer
    Dim OMK As Object
    Dim FONTSZ As Object
    '======================================
    Public Sub ExcelPkFldKind()
        If MTIT = "1" Then
            ' FONTSZ must convert to Single, or CType throws before any line is written.
            XFont = New Font("TIMES NEW ROMAN", CType(FONTSZ, Single))
            For xxi = 1 To TtlLin
                ExcelPkFldKindA()
                ' Only on the final line, a nonzero OMK switches MTIT to "M1" and calls
                ' ExcelPkMix. The outer test has already passed, so the border step below still
                ' runs, but the MTIT = "2" test afterwards is then false.
                If TtlLin = xxi And OMK <> 0 Then
                    MTIT = "M1" : ExcelPkMix()
                End If
            Next
            ' When NMK is "Y", column A and the columns from D onward get a border while B and C
            ' do not. For example, RowTrn 12 gives A12 and D12:K12.
            If ((Not IsDBNull(Rs1.Fields("NMK").Value)) AndAlso (Rs1.Fields("NMK").Value = "Y")) Then
                Range1 = "A" & RowTrn
                oXL.Range(Range1).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                ' The ADVFA layout ends at column G instead of K.
                If Not PRTFORM = "ADVFA" Then
                    Range1 = "D" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "D" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            ElseIf (Rs1.Fields("PK1").Value <> 0 And Rs1.Fields("PK2").Value = 0 And _
                Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0) Then
                If Not PRTFORM = "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            ElseIf (Rs1.Fields("PK1").Value = 0 And Rs1.Fields("PK2").Value = 0 And _
                          Rs1.Fields("NW").Value = 0 And Rs1.Fields("GW").Value = 0) Then
                If Not PRTFORM = "ADVFA" Then
                    Range1 = "B" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "B" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            Else
                ' Any other row gets a border across the full width, from column A.
                If Not PRTFORM = "ADVFA" Then
                    Range1 = "A" & RowTrn
                    Range2 = "K" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                Else
                    Range1 = "A" & RowTrn
                    Range2 = "G" & RowTrn
                    oXL.Range(Range1, Range2).Cells.Borders(Excel.XlBordersIndex.xlEdgeBottom).LineStyle = 1
                End If
            End If
        End If
        ' Mode "2" writes one entry and draws no border.
        If MTIT = "2" Then Call ExcelPkFldKindA()
        If MTIT = "3" Then
        End If
    End Sub
End Class
