Partial Class ExpOdrP
    Inherits System.Windows.Forms.Form

    Friend WithEvents CmdNextStep As System.Windows.Forms.Button
    Friend WithEvents CmdNextPage As System.Windows.Forms.Button
    Friend WithEvents FramQty As System.Windows.Forms.GroupBox
    Friend WithEvents OptQty1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptQty0 As System.Windows.Forms.RadioButton
End Class
