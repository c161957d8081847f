' Adds a guard that calls FldKind only when MTIT is "1" or "2".
Partial Public Class ExpPiQtPrt
    Inherits System.Windows.Forms.Form

    Sub FldKind3()
        ' For any other MTIT value the method does nothing.
        If MTIT = "1" Or MTIT = "2" Then
            FldKind()
        End If
    End Sub

End Class
