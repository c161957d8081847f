' Adds a parameterless method to the form; its Try block runs no statements, so calling it has no
' effect.
Imports ADODB

Partial Public Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Sub ChkNBRHaveOrNo()


        Try

        Catch ex As Exception

        End Try
    End Sub

End Class
