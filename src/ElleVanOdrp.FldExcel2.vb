' Writes one ten-column detail row into the Excel sheet held in oXL, one row below the last one
' written, and applies its height, font, borders and alignment. Before each call the caller fills
' FLD1 to FLD10, xxi and TtlLin, since the method only reads them. RowTrn, Rect, PAGTRN and
' PAGEREST carry state from one call to the next. When xxi equals TtlLin the row gets a closing
' border and Rect advances.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Together with OptDci1, these radio buttons choose how many decimals column H shows: 0, 1, 3
    ''' or 4, and 2 when none of them is checked.
    ''' </summary>
    Friend WithEvents OptDci0 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptDci1 As System.Windows.Forms.RadioButton

#Region "Field Excel2"
    ''' <summary>
    ''' When xxi equals TtlLin, the row being written is treated as the closing row of its group.
    ''' </summary>
    Dim xxi As Integer
    Dim TtlLin
    ''' <summary>
    ''' Used both as the row height and as the amount taken off PAGEREST for each row.
    ''' </summary>
    Dim LINH As Single
    Dim Pag As Integer
    Dim Rect As Integer
    ''' <summary>
    ''' FLD1 to FLD10 map in order onto columns A to J.
    ''' </summary>
    Dim FLD1
    Dim FLD2
    Dim FLD3
    Dim FLD4
    Dim FLD5
    Dim FLD6
    Dim FLD7
    Dim FLD8
    Dim FLD9
    Dim FLD10
    Dim FONTNME As String   ''--ESTILO LETRA
    Sub FldExcel2()
        LINH = 16.5
        ' Incrementing before writing makes each call land below the previous row; a RowTrn of 5
        ' produces output on row 6.
        RowTrn += 1
        oXL.Range("A" & RowTrn, "J" & RowTrn).RowHeight = LINH
        'abra dar alto a las filas
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Name = FONTNME
        oXL.Range("A" & RowTrn, "J" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn, "J" & RowTrn).VerticalAlignment = 3
        oXL.Range("A" & RowTrn).Cells.Borders(10).LineStyle = 1
        oXL.Range("B" & RowTrn).Cells.Borders(10).LineStyle = 1
        oXL.Range("C" & RowTrn).Cells.Borders(10).LineStyle = 1
        oXL.Range("D" & RowTrn).Cells.Borders(10).LineStyle = 1
        oXL.Range("F" & RowTrn).Cells.Borders(10).LineStyle = 1
        oXL.Range("H" & RowTrn).Cells.Borders(10).LineStyle = 1
        oXL.Range("A" & RowTrn).Cells.Borders(7).LineStyle = 9
        oXL.Range("J" & RowTrn).Cells.Borders(10).LineStyle = 9
        ' Only the closing row gets this border, set across all columns A to J.
        If xxi = TtlLin Then oXL.Range("A" & RowTrn, "J" & RowTrn).Cells.Borders(9).LineStyle = 1
        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD1
        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD2
        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD3
        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD4
        Range1 = "E" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD5
        Range1 = "F" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD6
        Range1 = "G" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        ' Column G gets a value only when PAGTRN is "Y", or when Rect and Pag both equal 1;
        ' otherwise it is blanked.
        If PAGTRN = "Y" Then oXL.Range(Range1).Value = FLD7 Else If Rect = 1 And Pag = 1 Then oXL.Range(Range1).Value = FLD7 Else oXL.Range(Range1).Value = ""
        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        ' The checks run in order, so the first checked button decides the format.
        If OptDci0.Checked = True Then
            oXL.Range(Range1).NumberFormat = "##########"
        ElseIf OptDci1.Checked = True Then
            oXL.Range(Range1).NumberFormat = "#######0.0"
        ElseIf OptDci3.Checked = True Then
            oXL.Range(Range1).NumberFormat = "#####0.000"
        ElseIf OptDci4.Checked = True Then
            oXL.Range(Range1).NumberFormat = "####0.0000"
        Else    ''--OptDci2.Value = True
            oXL.Range(Range1).NumberFormat = "######0.00"
        End If
        oXL.Range(Range1).Value = FLD8
        Range1 = "I" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD9
            PAGTRN = "N"
        Else
            If Rect = 1 And Pag = 1 Then oXL.Range(Range1).Value = FLD9 Else oXL.Range(Range1).Value = ""
        End If
        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).NumberFormat = "#,###,##0.00"
        oXL.Range(Range1).Value = FLD10
        ' Rect rises once per closing row, which changes the Rect = 1 test for later rows.
        If xxi = TtlLin Then Rect = Rect + 1
        ' The running page space shrinks by the row height: a PAGEREST of 100 becomes 83.5.
        PAGEREST = PAGEREST - LINH
    End Sub
#End Region
End Class
