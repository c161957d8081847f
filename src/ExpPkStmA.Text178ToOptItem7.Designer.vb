Partial Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text178 As System.Windows.Forms.TextBox
    Friend WithEvents Text177 As System.Windows.Forms.TextBox
    Friend WithEvents Text176 As System.Windows.Forms.TextBox
    Friend WithEvents Text175 As System.Windows.Forms.TextBox
    Friend WithEvents Text174 As System.Windows.Forms.TextBox
    Friend WithEvents Text173 As System.Windows.Forms.TextBox
    Friend WithEvents Text172 As System.Windows.Forms.TextBox
    Friend WithEvents Text171 As System.Windows.Forms.TextBox
    Friend WithEvents Text170 As System.Windows.Forms.TextBox
    Friend WithEvents Text169 As System.Windows.Forms.TextBox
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
    Friend WithEvents Text144 As System.Windows.Forms.TextBox
    Friend WithEvents Text143 As System.Windows.Forms.TextBox
    Friend WithEvents Text142 As System.Windows.Forms.TextBox
    Friend WithEvents OptItem6 As System.Windows.Forms.RadioButton
    Friend WithEvents OptNoStd As System.Windows.Forms.RadioButton
    Friend WithEvents OptStdPk As System.Windows.Forms.RadioButton
    Friend WithEvents OptWhouse As System.Windows.Forms.RadioButton
    Friend WithEvents OptFcty As System.Windows.Forms.RadioButton
    Friend WithEvents OptItem8 As System.Windows.Forms.RadioButton
    Friend WithEvents Text145 As System.Windows.Forms.TextBox
    Friend WithEvents OptItem7 As System.Windows.Forms.RadioButton
End Class
