' Calls ExcelFldKind2 when MTIT is "1" or "2"; otherwise does nothing.
Partial Public Class ExpPkInvPSpecial
    Inherits Form

#Region "生成下載資料的程式"

    Sub FldKind()
        If MTIT = "1" Then
            ExcelFldKind2()
        End If

        If MTIT = "2" Then
            ExcelFldKind2()
        End If
    End Sub

#End Region

End Class
