' Calls SppFldKind2 at most once, only when MTIT is "1" or "2".
Partial Public Class ExpPiQtP
    Inherits Form

    Public Sub SppFldKind()
        If MTIT = "1" Then
            SppFldKind2()
        End If
        If MTIT = "2" Then
            SppFldKind2()
        End If
    End Sub
End Class
