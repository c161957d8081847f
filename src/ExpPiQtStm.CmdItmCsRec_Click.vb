' Clicking CmdItmCsRec toggles ItmOrCsRec between "CSREC" and "ITM" and relabels CmdItmCsRec and
' Cmd12 to match the new mode.
Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Private Sub CmdItmCsRec_Click(sender As Object, e As EventArgs) Handles CmdItmCsRec.Click
        ' Any value other than "CSREC", including an empty one, falls to the Else branch and
        ' becomes "CSREC".
        If ItmOrCsRec = "CSREC" Then
            ItmOrCsRec = "ITM"
            CmdItmCsRec.Text = "改以客戶原始序號找"
            Cmd12.Text = "輸某一序號搜尋 "
        Else
            ItmOrCsRec = "CSREC"
            CmdItmCsRec.Text = "改以P/I序號找"
            Cmd12.Text = "輸客戶原始序號搜尋"
        End If
    End Sub
End Class
