' On closing, calls CloseRsConn, hides this form, then shows EXPALL without cancelling the close.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form


    Private Sub ReportTutor_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        CloseRsConn()
        Me.Visible = False
        EXPALL.Show()


    End Sub
End Class
