' Calls ExcelFldKind2Hks TtlLin times when MTIT is "1", once when it is "2", otherwise never.
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Sub FldKindHks()
        If MTIT = "1" Then
            ' If TtlLin is below 1, the loop body never runs.
            For xxi = 1 To TtlLin
                ExcelFldKind2Hks()
            Next
        End If
        If MTIT = "2" Then
            ExcelFldKind2Hks()
        End If
    End Sub
End Class
