Partial Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text168 As System.Windows.Forms.TextBox
    Friend WithEvents Text167 As System.Windows.Forms.TextBox
    Friend WithEvents Text166 As System.Windows.Forms.TextBox
    Friend WithEvents Text165 As System.Windows.Forms.TextBox
    Friend WithEvents Text164 As System.Windows.Forms.TextBox
    Friend WithEvents Text163 As System.Windows.Forms.TextBox
    Friend WithEvents Text162 As System.Windows.Forms.TextBox
    Friend WithEvents Text161 As System.Windows.Forms.TextBox
    Friend WithEvents Text160 As System.Windows.Forms.TextBox
    Friend WithEvents Text159 As System.Windows.Forms.TextBox
    Friend WithEvents Text158 As System.Windows.Forms.TextBox
    Friend WithEvents Text157 As System.Windows.Forms.TextBox
    Friend WithEvents Text156 As System.Windows.Forms.TextBox
    Friend WithEvents Text155 As System.Windows.Forms.TextBox
    Friend WithEvents Text154 As System.Windows.Forms.TextBox
    Friend WithEvents Text153 As System.Windows.Forms.TextBox
    Friend WithEvents Text152 As System.Windows.Forms.TextBox
    Friend WithEvents Text151 As System.Windows.Forms.TextBox
    Friend WithEvents Text150 As System.Windows.Forms.TextBox
    Friend WithEvents Text149 As System.Windows.Forms.TextBox
    Friend WithEvents Text148 As System.Windows.Forms.TextBox
    Friend WithEvents Text147 As System.Windows.Forms.TextBox
    Friend WithEvents Text146 As System.Windows.Forms.TextBox
    Friend WithEvents Text145 As System.Windows.Forms.TextBox
    Friend WithEvents Text144 As System.Windows.Forms.TextBox
    Friend WithEvents Text143 As System.Windows.Forms.TextBox
    Friend WithEvents Text142 As System.Windows.Forms.TextBox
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
End Class
