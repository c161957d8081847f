' On each click, relabels the ChkToDes checkbox to state whether this record's brand and product
' name replace those in every table, then focuses Text10.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Private Sub ChkToDes_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkToDes.Click
        If ChkToDes.Checked = True Then ChkToDes.Text = "各資料表廠牌品名  以此筆取代"
        If ChkToDes.Checked = False Then ChkToDes.Text = "各資料表廠牌品名不以此筆取代"
        Text10.Focus()
    End Sub

End Class
