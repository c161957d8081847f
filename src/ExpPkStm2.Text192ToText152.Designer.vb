Partial Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text192 As System.Windows.Forms.TextBox
    Friend WithEvents Text191 As System.Windows.Forms.TextBox
    Friend WithEvents Text190 As System.Windows.Forms.TextBox
    Friend WithEvents Text189 As System.Windows.Forms.TextBox
    Friend WithEvents Text188 As System.Windows.Forms.TextBox
    Friend WithEvents Text187 As System.Windows.Forms.TextBox
    Friend WithEvents Text186 As System.Windows.Forms.TextBox
    Friend WithEvents Text185 As System.Windows.Forms.TextBox
    Friend WithEvents Text184 As System.Windows.Forms.TextBox
    Friend WithEvents Text183 As System.Windows.Forms.TextBox
    Friend WithEvents Text182 As System.Windows.Forms.TextBox
    Friend WithEvents Text181 As System.Windows.Forms.TextBox
    Friend WithEvents Text180 As System.Windows.Forms.TextBox
    Friend WithEvents Text179 As System.Windows.Forms.TextBox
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
End Class
