' Partial form class that subscribes to Cmd11's RightToLeftChanged event with a handler that has
' no body, so the event causes no action.
Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Private Sub Cmd11_RightToLeftChanged(sender As Object, e As EventArgs) Handles Cmd11.RightToLeftChanged

    End Sub

End Class
