' Calls FldExcel2 when MTIT equals "1" or "2"; for any other MTIT value, FldExcel does nothing.
Imports System.Data.OleDb
Imports System.Math
Imports ADODB
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Access

Partial Public Class ExpPiQtP : Inherits System.Windows.Forms.Form

    Sub FldExcel()
        If MTIT = "1" Then FldExcel2()
        If MTIT = "2" Then FldExcel2()
    End Sub

End Class
