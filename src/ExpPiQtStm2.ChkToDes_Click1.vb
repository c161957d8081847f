' Rewrites the ChkToDes caption to match its checked state on each click, then moves focus to
' Text10.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports ADODB


Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Private Sub ChkToDes_Click1(sender As Object, e As EventArgs) Handles ChkToDes.Click
        ' Checked means each table's brand and product name is replaced by this record; unchecked
        ' says it is not.
        If ChkToDes.Checked Then ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
        If Not ChkToDes.Checked Then ChkToDes.Text = "各資料表廠牌品名不以此筆取代"
        Text10.Focus()
    End Sub

End Class
