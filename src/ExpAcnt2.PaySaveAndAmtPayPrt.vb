' Adds two public procedures to the ExpAcnt2 form; both bodies are empty, so calling them changes
' nothing.
Partial Public Class ExpAcnt2
    Inherits System.Windows.Forms.Form

    Public Sub PaySave()
    End Sub

    Public Sub AmtPayPrt()
    End Sub

End Class
