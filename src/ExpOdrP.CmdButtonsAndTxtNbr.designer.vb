Partial Class ExpOdrP
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "

    Friend WithEvents Text813 As System.Windows.Forms.TextBox
    Friend WithEvents Text611 As System.Windows.Forms.TextBox
    Friend WithEvents Text812 As System.Windows.Forms.TextBox
    Friend WithEvents Text811 As System.Windows.Forms.TextBox
    Friend WithEvents Text810 As System.Windows.Forms.TextBox
    Friend WithEvents Text89 As System.Windows.Forms.TextBox
    Friend WithEvents Text88 As System.Windows.Forms.TextBox
    Friend WithEvents Text87 As System.Windows.Forms.TextBox
    Friend WithEvents Text86 As System.Windows.Forms.TextBox
    Friend WithEvents Pic1 As System.Windows.Forms.PictureBox
    Friend WithEvents CmdChoose2 As System.Windows.Forms.Button
    Friend WithEvents CmdChoose1 As System.Windows.Forms.Button
    Friend WithEvents CmdChoose0 As System.Windows.Forms.Button
    Friend WithEvents Text620 As System.Windows.Forms.TextBox
    Friend WithEvents Text619 As System.Windows.Forms.TextBox
    Friend WithEvents Text618 As System.Windows.Forms.TextBox
    Friend WithEvents Text617 As System.Windows.Forms.TextBox
    Friend WithEvents Text616 As System.Windows.Forms.TextBox
    Friend WithEvents Text615 As System.Windows.Forms.TextBox
    Friend WithEvents Text614 As System.Windows.Forms.TextBox
    Friend WithEvents Text613 As System.Windows.Forms.TextBox
    Friend WithEvents Text612 As System.Windows.Forms.TextBox
    Friend WithEvents TextB611 As System.Windows.Forms.TextBox
    Friend WithEvents FramKind As System.Windows.Forms.GroupBox
    Friend WithEvents Optkind4 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind3 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind2 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind1 As System.Windows.Forms.RadioButton
    Friend WithEvents OptKind0 As System.Windows.Forms.RadioButton
    Friend WithEvents TxtNbr5 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr4 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr3 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr2 As System.Windows.Forms.TextBox
    Friend WithEvents TxtNbr1 As System.Windows.Forms.TextBox
    Friend WithEvents Cmd120 As System.Windows.Forms.Button
    Friend WithEvents Cmd119 As System.Windows.Forms.Button
    Friend WithEvents Cmd118 As System.Windows.Forms.Button
    Friend WithEvents Cmd117 As System.Windows.Forms.Button
    Friend WithEvents Cmd116 As System.Windows.Forms.Button
    Friend WithEvents Cmd115 As System.Windows.Forms.Button
    Friend WithEvents Cmd114 As System.Windows.Forms.Button
    Friend WithEvents Cmd113 As System.Windows.Forms.Button
    Friend WithEvents Cmd112 As System.Windows.Forms.Button
    Friend WithEvents Cmd111 As System.Windows.Forms.Button
    Friend WithEvents Cmd110 As System.Windows.Forms.Button
    Friend WithEvents Cmd19 As System.Windows.Forms.Button
    Friend WithEvents Cmd18 As System.Windows.Forms.Button
    Friend WithEvents Cmd17 As System.Windows.Forms.Button
    Friend WithEvents Cmd16 As System.Windows.Forms.Button
    Friend WithEvents Cmd15 As System.Windows.Forms.Button
    Friend WithEvents Cmd14 As System.Windows.Forms.Button
    Friend WithEvents Cmd13 As System.Windows.Forms.Button
    Friend WithEvents Cmd12 As System.Windows.Forms.Button
    Friend WithEvents Cmd11 As System.Windows.Forms.Button
    Friend WithEvents Cmd010 As System.Windows.Forms.Button
    Friend WithEvents Cmd09 As System.Windows.Forms.Button
    Friend WithEvents Cmd07 As System.Windows.Forms.Button
    Friend WithEvents Cmd06 As System.Windows.Forms.Button
    Friend WithEvents Cmd05 As System.Windows.Forms.Button
    Friend WithEvents Cmd04 As System.Windows.Forms.Button
    Friend WithEvents Cmd03 As System.Windows.Forms.Button
    Friend WithEvents Cmd02 As System.Windows.Forms.Button
#End Region 
End Class
