' Runs ExcelFldKind2 only when MTIT is "1" or "2"; otherwise FldKind does nothing.
Imports System.Data.OleDb
Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form
    Sub FldKind()
        If MTIT = "1" Then ExcelFldKind2()
        If MTIT = "2" Then ExcelFldKind2()
    End Sub
End Class
