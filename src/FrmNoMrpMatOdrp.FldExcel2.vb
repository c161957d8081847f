' Writes one data row of an Excel sheet through the shared oXL object, putting FLD1 to FLD10 into
' columns A to J of the row after RowTrn. Each cell gets the same font, alignment and row height,
' and when xxi equals TtlLin each also gets a continuous bottom border that closes the table.
' Before calling, the caller must set RowTrn, the FLD values, xxi, TtlLin, Range2, PAGTRN and Pag.
' The method advances RowTrn and lowers PAGEREST by the row's height.
Partial Public Class FrmNoMrpMatOdrp
    Inherits System.Windows.Forms.Form

    Sub FldExcel2()

        ' RowTrn is advanced before any cell is written, so on entry it points at the previous row
        ' and on exit at the row just written. LINH takes the same height that every cell below
        ' uses.
        LINH = 15.2851 : RowTrn += 1

        XFont = New Font(FONTNME, FONTSZ)

        ' SQF
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        ' Only column A sets a left-edge border (index 7), which gives the row its outer left
        ' side. The other columns set only right and bottom edges.
        oXL.Range(Range1).Cells.Borders(7).LineStyle = 9
        ' xxi equal to TtlLin marks the last line. Only then is a bottom edge (index 9) drawn
        ' under the cell, and the same test repeats in every column.
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD1

        ' PRM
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
        oXL.Range(Range1).Value = FLD2

        ' CODIGO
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
        oXL.Range(Range1).Value = FLD3

        ' DENOMINACAO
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
        oXL.Range(Range1).Value = FLD4

        ' UNMensuracao
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' Column E, like column G, sets no right-edge border of its own in this method.
        If xxi = TtlLin Then
            oXL.Range(Range1).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        oXL.Range(Range1).Value = FLD5

        ' MDI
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

        ' UNMEDIDA
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            ' Range2 is not set in this method, so this bottom border covers the block from this
            ' cell to whatever cell Range2 last held. The same holds in columns H to J.
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD7
        ElseIf Pag = 1 And ProSinMdl01.FF = 1 Then
            oXL.Range(Range1).Value = FLD7
        Else
            oXL.Range(Range1).Value = ""
        End If

        ' IDG
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        oXL.Range(Range1).Cells.Borders(10).LineStyle = 3
        If xxi = TtlLin Then
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851

        ' CUSTUNI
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

        ' G1
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        If xxi = TtlLin Then
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD9
            ' Clearing PAGTRN sends later rows to the blank branch until it is set to "Y" again.
            ' FF is left untouched in this branch.
            PAGTRN = "N"
        ElseIf Pag = 1 And ProSinMdl01.FF = 1 Then
            oXL.Range(Range1).Value = FLD9
            ' Resetting FF limits the page-1 fill to a single row.
            ProSinMdl01.FF = 0
        Else
            oXL.Range(Range1).Value = ""
        End If

        ' QT
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        oXL.Range(Range1).Font.Name = FONTNME
        oXL.Range(Range1).Font.Size = FONTSZ
        oXL.Range(Range1).Font.Bold = False
        oXL.Range(Range1).VerticalAlignment = 3
        ' The right edge of column J also spans up to Range2. It uses the same line style as
        ' column A's left edge, and it is drawn on every row, not only the last.
        oXL.Range(Range1, Range2).Cells.Borders(10).LineStyle = 9
        If xxi = TtlLin Then
            oXL.Range(Range1, Range2).Cells.Borders(9).LineStyle = 1
        End If
        oXL.Range(Range1).RowHeight = 15.2851
        ' Column J always shows two decimals, whichever radio button is chosen for column H.
        oXL.Range(Range1).NumberFormat = "######0.00"
        oXL.Range(Range1).Value = FLD10

        ' PAGEREST drops by exactly the row height set above. For example, 100 becomes 84.7149
        ' after one row.
        PAGEREST -= 15.2851

    End Sub

End Class
