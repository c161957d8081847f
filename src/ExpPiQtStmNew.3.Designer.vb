Partial Class ExpPiQtStmNew
    Inherits System.Windows.Forms.Form

End Class
