' Adds a parameterless ChkNbrField method to the DataTransfer form; its empty body makes every
' call return without effect.
Imports System.Xml.Schema
Imports Microsoft.VisualBasic.CompilerServices
Imports VB = Microsoft.VisualBasic
Partial Public Class DataTransfer
    Inherits System.Windows.Forms.Form

    Public Sub ChkNbrField()

    End Sub
End Class
