#Region "Imports"
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports PELNEREX.CompFormatting
Imports PELNEREX.ModPublic
#End Region

Partial Public Class ExpOdrP
    Inherits System.Windows.Forms.Form

#Region "Form Level Variables"
    ''' <summary>
    ''' Index of the last row; when xxi equals it, the row gets a bottom border.
    ''' </summary>
    Dim TtlLin
    ''' <summary>
    ''' FLD1 to FLD10 hold the cell values for columns A to J of the row being written.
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
    Dim FONTNME As String
    ''' <summary>
    ''' Row offset that moves the one filled G/I row and turns on red text in column D.
    ''' </summary>
    Dim BarLin As Double
    'Excel Declarations
#End Region

    Sub FldExcel2()
        ' Used both as the row height and as the amount taken off PAGEREST at the end.
        LINH = 16.5
        RowTrn += 1
        oXL.Range("A" & RowTrn & ":J" & RowTrn).RowHeight = LINH
        oXL.Range("A" & RowTrn & ":J" & RowTrn).Font.Name = FONTNME
        oXL.Range("A" & RowTrn & ":J" & RowTrn).Font.Size = FONTSZ
        oXL.Range("A" & RowTrn & ":J" & RowTrn).VerticalAlignment = 3
        ' Borders(7) is the left edge and Borders(10) the right edge, so only the listed columns
        ' are separated by vertical lines.
        oXL.Range("A" & RowTrn).Cells.Borders(7).LineStyle = 1 'Left
        oXL.Range("B" & RowTrn).Cells.Borders(7).LineStyle = 1 'Left
        oXL.Range("C" & RowTrn).Cells.Borders(7).LineStyle = 1 'Left
        oXL.Range("D" & RowTrn).Cells.Borders(7).LineStyle = 1 'Left
        oXL.Range("F" & RowTrn).Cells.Borders(7).LineStyle = 1 'Left
        oXL.Range("H" & RowTrn).Cells.Borders(7).LineStyle = 1 'Left
        oXL.Range("A" & RowTrn).Cells.Borders(10).LineStyle = 1

        oXL.Range("J" & RowTrn).Cells.Borders(10).LineStyle = 1 ' Line dx

        ' Borders(9) is the bottom edge, which closes the block under the final row.
        If xxi = TtlLin Then
            oXL.Range("A" & RowTrn & ":J" & RowTrn).Cells.Borders(9).LineStyle = 1
        End If

        Range1 = "A" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Value = FLD1

        Range1 = "B" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Text = FLD2

        Range1 = "C" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).Text = FLD3

        Range1 = "D" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 2
        If xxi = TtlLin Then
        End If
        ' For SOIKON cases, column D is red only on the first item, and only when BarLin is 1.
        If ProSinMdl01.CaseType = "SOIKON" Then
            If xxi = 1 And BarLin = 1 Then oXL.Range(Range1).Font.Color = Color.FromName("Red")
        End If

        oXL.Range(Range1).Text = FLD4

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
        ' Column G is filled when a page-transfer row is pending; otherwise only on page 1 at row
        ' Rect = BarLin + 1. With BarLin = 1, that is Rect = 2, and every other row gets an empty
        ' string.
        If PAGTRN = "Y" Then
            oXL.Range(Range1).Value = FLD7
        Else
            If BarLin = 0 Then
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    oXL.Range(Range1).Value = ""
                End If
            Else
                If Rect - BarLin = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD7
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If

        Range1 = "H" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        ' The option buttons choose the decimal places for H, from none to four, with two as the
        ' default. With OptDci3 checked, 2.5 shows as 2.500.
        If OptDci0.Checked = True Then
            oXL.Range(Range1).NumberFormat = "##########"
        Else
            If OptDci1.Checked = True Then
                oXL.Range(Range1).NumberFormat = "#######0.0"
            Else
                If OptDci3.Checked = True Then
                    oXL.Range(Range1).NumberFormat = "#####0.000"
                Else
                    If OptDci4.Checked = True Then
                        oXL.Range(Range1).NumberFormat = "####0.0000"
                    Else
                        oXL.Range(Range1).NumberFormat = "######0.00"
                    End If
                End If
            End If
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
            If BarLin = 0 Then
                If Rect = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD9
                Else
                    oXL.Range(Range1).Value = ""
                End If
            Else
                If Rect - BarLin = 1 And Pag = 1 Then
                    oXL.Range(Range1).Value = FLD9
                Else
                    oXL.Range(Range1).Value = ""
                End If
            End If
        End If

        Range1 = "J" & RowTrn
        oXL.Range(Range1).HorizontalAlignment = 4
        If xxi = TtlLin Then
        End If
        oXL.Range(Range1).NumberFormat = "#,###,##0.00"
        oXL.Range(Range1).Value = FLD10

        ' Rect counts rows written and feeds the G/I test. PAGEREST tracks the page height left.
        Rect += 1
        PAGEREST -= LINH
    End Sub


End Class
