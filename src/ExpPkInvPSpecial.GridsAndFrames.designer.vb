Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text13 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents DGd9 As System.Windows.Forms.DataGridView
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents FrameStdPk As System.Windows.Forms.GroupBox
    Friend WithEvents FrameDelivery As System.Windows.Forms.GroupBox
    Friend WithEvents CmdItemType As System.Windows.Forms.Button
    Friend WithEvents CmdMea1 As System.Windows.Forms.Button
    Friend WithEvents CmdMea0 As System.Windows.Forms.Button
    Friend WithEvents FramDept As System.Windows.Forms.GroupBox
    Friend WithEvents Cmd25 As System.Windows.Forms.Button
    Friend WithEvents Cmd24 As System.Windows.Forms.Button
    Friend WithEvents FramPage As System.Windows.Forms.GroupBox
    Friend WithEvents FramOmk As System.Windows.Forms.GroupBox
    Friend WithEvents FramSign As System.Windows.Forms.GroupBox
    Friend WithEvents FramPrtKind As System.Windows.Forms.GroupBox
    Friend WithEvents FramWord As System.Windows.Forms.GroupBox
    Friend WithEvents FramPaper As System.Windows.Forms.GroupBox
End Class
