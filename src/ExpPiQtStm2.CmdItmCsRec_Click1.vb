' Flips ItmOrCsRec between ITM and CSREC on each click, and updates both button captions to match
' the new mode.
Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Private Sub CmdItmCsRec_Click1(sender As Object, e As EventArgs)

        ' Any value other than CSREC, even empty, switches to CSREC.
        If ItmOrCsRec = "CSREC" Then
            ItmOrCsRec = "ITM"
            CmdItmCsRec.Text = "改以客戶原始序號找"
            Cmd12.Text = "輸某一序號搜尋 F2 "
        Else
            ItmOrCsRec = "CSREC"
            CmdItmCsRec.Text = "改以P/I序號找"
            Cmd12.Text = "輸客戶原始序號搜尋 F2 "
        End If
    End Sub

End Class
