Partial Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    Friend WithEvents FrameStdPk As System.Windows.Forms.GroupBox
    Friend WithEvents FrameDelivery As System.Windows.Forms.GroupBox
    Friend WithEvents CmdItemType As System.Windows.Forms.Button
    Friend WithEvents CmdMea1 As System.Windows.Forms.Button
    Friend WithEvents FrameItemType As System.Windows.Forms.GroupBox
    Friend WithEvents CmdMea0 As System.Windows.Forms.Button
    Friend WithEvents FramQty As System.Windows.Forms.GroupBox
    Friend WithEvents OptQty1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptQty0 As System.Windows.Forms.RadioButton
End Class
