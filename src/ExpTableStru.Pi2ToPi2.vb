' Adds to the partial module a public procedure with an empty body, so calling it has no effect.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports ADODB

Partial Module ExpTableStru

    Public Sub Pi2ToPi2()
    End Sub

End Module
