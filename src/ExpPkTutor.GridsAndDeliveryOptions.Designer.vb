Partial Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text453 As System.Windows.Forms.TextBox
    Friend WithEvents Text452 As System.Windows.Forms.TextBox
    Friend WithEvents Text451 As System.Windows.Forms.TextBox
    Friend WithEvents Text449 As System.Windows.Forms.TextBox
    Friend WithEvents Text448 As System.Windows.Forms.TextBox
    Friend WithEvents Text447 As System.Windows.Forms.TextBox
    Friend WithEvents Text446 As System.Windows.Forms.TextBox
    Friend WithEvents Text445 As System.Windows.Forms.TextBox
    Friend WithEvents Text444 As System.Windows.Forms.TextBox
    Friend WithEvents Text443 As System.Windows.Forms.TextBox
    Friend WithEvents Text442 As System.Windows.Forms.TextBox
    Friend WithEvents Text12 As System.Windows.Forms.TextBox
    Friend WithEvents Text11 As System.Windows.Forms.TextBox
    Friend WithEvents Text10 As System.Windows.Forms.TextBox
    Friend WithEvents DGd9 As System.Windows.Forms.DataGridView
    Friend WithEvents OptStdPk As System.Windows.Forms.RadioButton
    Friend WithEvents DGd1 As System.Windows.Forms.DataGridView
    Friend WithEvents OptNoStd As System.Windows.Forms.RadioButton
    Friend WithEvents FrameStdPk As System.Windows.Forms.GroupBox
    Friend WithEvents FrameDelivery As System.Windows.Forms.GroupBox
    Friend WithEvents OptWhouse As System.Windows.Forms.RadioButton
End Class
