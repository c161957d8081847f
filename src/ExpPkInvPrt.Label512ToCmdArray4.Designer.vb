Partial Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label512 As System.Windows.Forms.Label
    Friend WithEvents Label513 As System.Windows.Forms.Label
    Friend WithEvents Label514 As System.Windows.Forms.Label
    Friend WithEvents Label515 As System.Windows.Forms.Label
    Friend WithEvents CmdArray4 As System.Windows.Forms.Button
End Class
