Imports System.Runtime.InteropServices.Marshal
Imports System.Security.Cryptography
Partial Public Class FrmNoMrpMatOdrStm
    Inherits System.Windows.Forms.Form

#Region "Validação Campos Data"
    Public Sub ExcelFldKind2()

        LINH = 15.2851
        ' RowTrn is advanced before any cell is touched, so each call writes to the row after the
        ' last one written; callers must leave RowTrn on the previously written row.
        RowTrn = RowTrn + 1

        'Preenche Celula de FLD01
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Inner cells get style 3 on their right edge as column dividers, while column A also gets
        ' style 9 on its left edge, matching the style 9 right edge set on column J so the row is
        ' framed on both sides.
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        ' Only the final line (xxi equal to TtlLin) receives a continuous bottom border, closing
        ' the table; the same test repeats in every column so the border runs from A to J.
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD1

        'Preenchge Celula de Fld02
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Text = FLD2

        'Preenche celula Fld03
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Text = FLD3


        'Preenche celula Fld04
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Text = FLD4

        'Preenche celula Fld05
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD5


        'Preenche celula Fld06
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD6


        'Preenche celula Fld07
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851

        ' FLD7 is shown only when PAGTRN is Y or on the first row of the first page (Rect = 1 and
        ' Pag = 1); any other row leaves G blank. Example: Rect 3, Pag 2 and PAGTRN N write an
        ' empty string.
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD7
        Else
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD7
            Else
                oXL.Range(Range1).Value = ""
            End If
        End If


        'Preenche celula Fld08
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851

        'Preenche celula Fld08
        If OptDci0.Checked = True Then
            oXL.Range(Range1).NumberFormat = "##########"
        ElseIf OptDci1.Checked = True Then
            oXL.Range(Range1).NumberFormat = "#######0.0"
        ElseIf OptDci3.Checked = True Then
            oXL.Range(Range1).NumberFormat = "#####0.000"
        ElseIf OptDci4.Checked = True Then
            oXL.Range(Range1).NumberFormat = "####0.0000"
        Else
            oXL.Range(Range1).NumberFormat = "######0.00"
        End If
        oXL.Range(Range1).Value = FLD8

        'Preenche celula Fld09
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851

        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD9
            PAGTRN = "N"
        Else
            If Rect = 1 And Pag = 1 Then
                oXL.Range(Range1).Value = FLD9
            Else
                oXL.Range(Range1).Value = ""
            End If
        End If

        'Preenche celula Fld10
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 9
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' J always uses two decimals, independent of the option buttons that drive H.
        oXL.Range(Range1).NumberFormat = "######0.00"
        oXL.Range(Range1).Value = FLD10

        'Para nao dar mais que 4 linhas em cada pagina
        Rect = Rect + 1
        PAGEREST = PAGEREST - 15.2851

    End Sub
#End Region
End Class
