' Clicking the grid in any of three TxtR1Show modes copies the current row's first cell into
' TxtNbr(0); if that value is not blank, the grid is cleared and LodQtRcdSeek is called.
Imports System.Windows.Forms

Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Private Sub DGd1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick

        ' Any other TxtR1Show value makes the click do nothing.
        If TxtR1Show = "ODQTRCD" Then

            ' Reads column 0 of the current row, whichever column was clicked.
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            ' A blank or spaces-only value leaves the grid as it is.
            If Trim(TxtNbr(0).Text) = "" Then

            Else
                ' The rows are emptied before LodQtRcdSeek runs.
                DGd1.Rows.Clear()

                Call LodQtRcdSeek()

            End If

        ElseIf TxtR1Show = "CMBRCRD" Then

            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            If Trim(TxtNbr(0).Text) = "" Then

            Else
                DGd1.Rows.Clear()

                Call LodQtRcdSeek()

            End If
        ElseIf TxtR1Show = "PKMEA" Then

            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value

            If Trim(TxtNbr(0).Text) = "" Then

            Else
                DGd1.Rows.Clear()

                Call LodQtRcdSeek()

            End If

        End If

    End Sub

End Class
