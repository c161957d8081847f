' Runs ExcelFldKind2 when MTIT holds "1" or "2", and otherwise does nothing.
Partial Public Class ExpPkInvP
    Inherits Form

    Sub FldKind()
        ' Both MTIT values call the same routine, and any other value skips it.
        If MTIT = "1" Then
            ExcelFldKind2()

        End If
        If MTIT = "2" Then
            ExcelFldKind2()

        End If
    End Sub
End Class
