' Declares a parameterless method on the partial form class; its body is empty, so calling it does
' nothing.
Option Explicit On

Partial Public Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    Sub ChkNBRHaveOrNo()

    End Sub

End Class
