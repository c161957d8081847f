Partial Class ExpPkInvP
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents SDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents CDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents PDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents Text8105 As System.Windows.Forms.TextBox
    Friend WithEvents Text8106 As System.Windows.Forms.TextBox
    Friend WithEvents PanelBar As System.Windows.Forms.Panel
    Friend WithEvents LabelBar As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
