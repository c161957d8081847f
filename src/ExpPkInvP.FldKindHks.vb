' Calls ExcelFldKind2Hks TtlLin times when MTIT is "1", once when "2", otherwise never.
Partial Public Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Sub FldKindHks()

        If MTIT = "1" Then
            For xxi = 1 To TtlLin
                ExcelFldKind2Hks()
            Next xxi
        End If

        If MTIT = "2" Then
            ExcelFldKind2Hks()
        End If
    End Sub
End Class
