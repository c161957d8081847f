Partial Public Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

End Class
