Imports System.Data.OleDb
Imports ADODB
Imports System.Math
Imports Microsoft.Office.Interop
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

End Class
