' Writes a block of TtlLin rows into cells A to G through oXL when MTIT is "1", taking the values
' from the current record of Rs1. Each pass moves RowTrn down one row and fills seven cells with
' the same font, height and vertical alignment, plus right-edge borders. The block is closed with
' a bottom border on its final row. The method shares form-level state: RowTrn and Rect advance
' once per row, and PAGEREST is reduced by LINH once after the block. oXL, Rs1, TtlLin, FONTSZ and
' these counters therefore need values before the call.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel.XlBordersIndex
Imports Microsoft.Office.Interop.Excel.XlLineStyle


Partial Public Class ExpStat
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written unless MTIT equals "1"; RowTrn is the last row already used, so the first
    ''' row written is RowTrn + 1.
    ''' </summary>
    Public Sub PftFldKindExcelSoikon()
        Dim A As Object

        If MTIT = "1" Then

            FONTNME = "TIMES NEW ROMAN"
            XFont = New System.Drawing.Font(FONTNME, FONTSZ)

            ' A is declared as Object, so the loop counter and its comparisons with TtlLin are
            ' late-bound; a TtlLin below 1 writes no rows.
            For A = 1 To TtlLin
                ' The FLD values are read from Rs1 only on the first pass. Rs1 is not moved here,
                ' so later passes write the values the FLD variables already hold.
                If A = 1 Then
                    FLD1 = Rs1.Fields("NBR").Value
                    FLD2 = Rs1.Fields("PINBR").Value
                    FLD3 = Rs1.Fields("DES1").Value
                    ' The # placeholders keep no decimal part, so a TQTY of 120.4 becomes the text
                    ' "120".
                    FLD4 = Format(Rs1.Fields("TQTY").Value, "########")
                    FLD5 = Rs1.Fields("UNIT").Value
                    FLD6 = ""
                    FLD7 = Rs1.Fields("TBUYAMT").Value
                    FLD8 = ""
                    FLD9 = ""
                    FLD10 = ""
                    FLD11 = ""
                    FLD12 = ""
                    FLD13 = ""

                End If
                ' Rows are written at the next row after RowTrn, and RowTrn is left on the last
                ' row written for the next caller.
                RowTrn = RowTrn + 1
                Range1 = "A" & RowTrn

                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                ' Column A gets a different left-edge style from the inner right edges, so that
                ' edge matches column G's right edge as the block's outer frame.
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                oXL.Range(Range1).Cells.Borders(xlEdgeLeft).LineStyle = 9 'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick

                ' Only the final pass draws a bottom edge, so a block of three rows has one line
                ' under its third row and none between rows.
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD1

                Range1 = "B" & RowTrn

                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851

                oXL.Range(Range1).Value = FLD2

                Range1 = "C" & RowTrn

                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851

                oXL.Range(Range1).Value = FLD3

                Range1 = "D" & RowTrn

                ' Column D holds the quantity text and uses a different horizontal alignment from
                ' the text columns, as does column G.
                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD4

                Range1 = "E" & RowTrn

                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD5

                Range1 = "F" & RowTrn

                oXL.Range(Range1).HorizontalAlignment = 2
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 3   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD6

                Range1 = "G" & RowTrn

                oXL.Range(Range1).HorizontalAlignment = 4
                oXL.Range(Range1).Font.Name = FONTNME
                oXL.Range(Range1).Font.Size = FONTSZ
                oXL.Range(Range1).Font.Bold = False
                oXL.Range(Range1).VerticalAlignment = 3

                ' Column G closes the frame with the same style as column A's left edge instead of
                ' the inner right-edge style.
                oXL.Range(Range1).Cells.Borders(xlEdgeRight).LineStyle = 9   'ถ้าต้องการให้เส้นขอบหนา ให้ใส่ xlThick
                If A = TtlLin Then
                    oXL.Range(Range1).Cells.Borders(xlEdgeBottom).LineStyle = xlContinuous
                End If

                oXL.Range(Range1).RowHeight = 15.2851
                oXL.Range(Range1).Value = FLD7

                ' The format is set after the value, so a TBUYAMT of 1234.5 is shown as 1,234.50.
                oXL.Range(Range1).NumberFormat = "###,###,##0.00"

                ' Rect is counted once per written row, alongside RowTrn.
                Rect = Rect + 1
            Next
            ' PAGEREST is reduced by LINH once for the whole block, not once per row.
            PAGEREST = PAGEREST - LINH

        End If

    End Sub


End Class
