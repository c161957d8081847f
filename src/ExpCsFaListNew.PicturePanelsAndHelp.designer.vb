Partial Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label114 As System.Windows.Forms.Label
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TextMfaCode As System.Windows.Forms.TextBox
    Friend WithEvents LabelMfaCode As System.Windows.Forms.Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Lblcsfa01 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LblcsfaA01 As Label
    Friend WithEvents LblcsA01 As Label
    Friend WithEvents CmdHelp As Button
    Friend WithEvents LblHelp As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents HelpProvider1 As HelpProvider
    Friend WithEvents TextFlash As TextBox
    Friend WithEvents PanelShowPic As Panel
    Friend WithEvents CmdPicClose As Button
    Friend WithEvents PicItem As PictureBox
    Friend WithEvents PanelPic As Panel
    Friend WithEvents CmdOpenXlsxOnly As Button
    Friend WithEvents CmdOpenXlsx As Button
    Friend WithEvents TxtPicNbr As TextBox
    Friend WithEvents LblPicA As Label
    Friend WithEvents CmdRtnTo As Button
    Friend WithEvents CmdSavePic As Button
    Friend WithEvents CmdPicChose As Button
    Friend WithEvents Pic2 As PictureBox
End Class
