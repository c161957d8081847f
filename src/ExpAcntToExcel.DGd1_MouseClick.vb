' Handles a click on the DGd1 grid according to the TxtR1Show mode, copying key cells from the
' clicked row into TxtNbr, clearing the grid and, for the record modes, refilling it through
' LodQtRcdSeek.
Option Strict Off
Option Explicit On
Imports System
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridView
Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Private Sub DGd1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DGd1.MouseClick
        ' A click with no current row exits before any cell is read.
        If DGd1.CurrentRow Is Nothing Then Exit Sub
        If TxtR1Show = "ODQTRCD" Then
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' A blank key leaves the grid as it is; otherwise the rows are cleared before
            ' LodQtRcdSeek runs.
            If Trim(TxtNbr(0).Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "CMBRCRD" Then
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' The combined record's key is its first P/I and that P/I's batch (column 1), as TxtR1_Click takes them.
            TxtNbr(1).Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr(0).Text) <> "" Then
                DGd1.Rows.Clear()
                LodQtRcdSeek()
            End If
        ElseIf TxtR1Show = "PKMEA" Then
            TxtNbr(0).Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            ' In PKMEA mode the grid is only cleared and nothing reloads it here.
            If Trim(TxtNbr(0).Text) <> "" Then
                DGd1.Rows.Clear()
            End If
        End If
    End Sub
End Class
