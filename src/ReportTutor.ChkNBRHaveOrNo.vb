' Extends the ReportTutor form with a public ChkNBRHaveOrNo method taking no arguments.
Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    Public Sub ChkNBRHaveOrNo()

    End Sub

End Class
