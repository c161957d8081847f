Partial Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Friend WithEvents FramWord As System.Windows.Forms.GroupBox
    Friend WithEvents FramPaper As System.Windows.Forms.GroupBox
End Class
