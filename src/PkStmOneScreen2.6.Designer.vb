Partial Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

End Class
