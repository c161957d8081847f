Partial Class ExpPkStm1
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	Friend WithEvents Text443 As System.Windows.Forms.TextBox
	Friend WithEvents Text442 As System.Windows.Forms.TextBox
	Friend WithEvents Text12 As System.Windows.Forms.TextBox
	Friend WithEvents Text11 As System.Windows.Forms.TextBox
	Friend WithEvents Text10 As System.Windows.Forms.TextBox
	Friend WithEvents DGd9 As System.Windows.Forms.DataGridView

    Friend WithEvents FrameStdPk As System.Windows.Forms.GroupBox
		Friend WithEvents OptNoStd As System.Windows.Forms.RadioButton
		Friend WithEvents OptStdPk As System.Windows.Forms.RadioButton
        Friend WithEvents FrameDelivery As System.Windows.Forms.GroupBox
		Friend WithEvents OptWhouse As System.Windows.Forms.RadioButton
		Friend WithEvents OptFcty As System.Windows.Forms.RadioButton
	Friend WithEvents CmdItemType As System.Windows.Forms.Button
	Friend WithEvents CmdMea1 As System.Windows.Forms.Button
	Friend WithEvents FrameItemType As System.Windows.Forms.GroupBox
	Friend WithEvents OptItem8 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem7 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem6 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem5 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem4 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem3 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem2 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem1 As System.Windows.Forms.RadioButton
	Friend WithEvents OptItem0 As System.Windows.Forms.RadioButton
	Friend WithEvents CmdMea0 As System.Windows.Forms.Button
	Friend WithEvents FramDept As System.Windows.Forms.GroupBox
	Friend WithEvents OptDpt10 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt9 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt8 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt7 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt6 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt5 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt4 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt3 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt2 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt1 As System.Windows.Forms.RadioButton
	Friend WithEvents OptDpt0 As System.Windows.Forms.RadioButton
	Friend WithEvents Cmd25 As System.Windows.Forms.Button
	Friend WithEvents Cmd24 As System.Windows.Forms.Button

    Friend WithEvents FramPage As System.Windows.Forms.GroupBox
		Friend WithEvents OptPage2 As System.Windows.Forms.RadioButton
		Friend WithEvents OptPage1 As System.Windows.Forms.RadioButton
		Friend WithEvents OptPage0 As System.Windows.Forms.RadioButton
	Friend WithEvents FramOmk As System.Windows.Forms.GroupBox
	Friend WithEvents OptOmk2 As System.Windows.Forms.RadioButton
	Friend WithEvents OptOmk1 As System.Windows.Forms.RadioButton
	Friend WithEvents FramSign As System.Windows.Forms.GroupBox
	Friend WithEvents OptSign1 As System.Windows.Forms.RadioButton
	Friend WithEvents OptSign0 As System.Windows.Forms.RadioButton
    Friend WithEvents FramPrtKind As System.Windows.Forms.GroupBox
		Friend WithEvents OptPrtKind2 As System.Windows.Forms.RadioButton
		Friend WithEvents OptPrtKind1 As System.Windows.Forms.RadioButton
		Friend WithEvents OptPrtKind0 As System.Windows.Forms.RadioButton
	Friend WithEvents FramWord As System.Windows.Forms.GroupBox
	Friend WithEvents OptWord5 As System.Windows.Forms.RadioButton
#End Region
End Class
