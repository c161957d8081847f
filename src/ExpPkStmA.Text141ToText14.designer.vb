Partial Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text141 As System.Windows.Forms.TextBox
    Friend WithEvents Text140 As System.Windows.Forms.TextBox
    Friend WithEvents Text139 As System.Windows.Forms.TextBox
    Friend WithEvents Text138 As System.Windows.Forms.TextBox
    Friend WithEvents Text137 As System.Windows.Forms.TextBox
    Friend WithEvents Text136 As System.Windows.Forms.TextBox
    Friend WithEvents Text135 As System.Windows.Forms.TextBox
    Friend WithEvents Text134 As System.Windows.Forms.TextBox
    Friend WithEvents Text133 As System.Windows.Forms.TextBox
    Friend WithEvents Text132 As System.Windows.Forms.TextBox
    Friend WithEvents Text131 As System.Windows.Forms.TextBox
    Friend WithEvents Text130 As System.Windows.Forms.TextBox
    Friend WithEvents Text129 As System.Windows.Forms.TextBox
    Friend WithEvents Text128 As System.Windows.Forms.TextBox
    Friend WithEvents Text127 As System.Windows.Forms.TextBox
    Friend WithEvents Text126 As System.Windows.Forms.TextBox
    Friend WithEvents Text125 As System.Windows.Forms.TextBox
    Friend WithEvents Text124 As System.Windows.Forms.TextBox
    Friend WithEvents Text123 As System.Windows.Forms.TextBox
    Friend WithEvents Text122 As System.Windows.Forms.TextBox
    Friend WithEvents Text121 As System.Windows.Forms.TextBox
    Friend WithEvents Text120 As System.Windows.Forms.TextBox
    Friend WithEvents Text119 As System.Windows.Forms.TextBox
    Friend WithEvents Text118 As System.Windows.Forms.TextBox
    Friend WithEvents Text117 As System.Windows.Forms.TextBox
    Friend WithEvents Text116 As System.Windows.Forms.TextBox
    Friend WithEvents Text115 As System.Windows.Forms.TextBox
    Friend WithEvents Text114 As System.Windows.Forms.TextBox
    Friend WithEvents Text113 As System.Windows.Forms.TextBox
    Friend WithEvents Text112 As System.Windows.Forms.TextBox
    Friend WithEvents Text111 As System.Windows.Forms.TextBox
    Friend WithEvents Text110 As System.Windows.Forms.TextBox
    Friend WithEvents Text19 As System.Windows.Forms.TextBox
    Friend WithEvents Text18 As System.Windows.Forms.TextBox
    Friend WithEvents Text17 As System.Windows.Forms.TextBox
    Friend WithEvents Text16 As System.Windows.Forms.TextBox
    Friend WithEvents Text15 As System.Windows.Forms.TextBox
    Friend WithEvents Text14 As System.Windows.Forms.TextBox
End Class
