Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text237 As System.Windows.Forms.TextBox
    Friend WithEvents Text236 As System.Windows.Forms.TextBox
    Friend WithEvents Text235 As System.Windows.Forms.TextBox
    Friend WithEvents Text234 As System.Windows.Forms.TextBox
    Friend WithEvents Text233 As System.Windows.Forms.TextBox
    Friend WithEvents Text232 As System.Windows.Forms.TextBox
    Friend WithEvents Text231 As System.Windows.Forms.TextBox
    Friend WithEvents Text230 As System.Windows.Forms.TextBox
    Friend WithEvents Text229 As System.Windows.Forms.TextBox
    Friend WithEvents Text228 As System.Windows.Forms.TextBox
    Friend WithEvents Text227 As System.Windows.Forms.TextBox
    Friend WithEvents Text226 As System.Windows.Forms.TextBox
    Friend WithEvents Text225 As System.Windows.Forms.TextBox
    Friend WithEvents Text224 As System.Windows.Forms.TextBox
    Friend WithEvents Text223 As System.Windows.Forms.TextBox
    Friend WithEvents Text222 As System.Windows.Forms.TextBox
    Friend WithEvents Text221 As System.Windows.Forms.TextBox
    Friend WithEvents Text220 As System.Windows.Forms.TextBox
    Friend WithEvents Text219 As System.Windows.Forms.TextBox
    Friend WithEvents Text218 As System.Windows.Forms.TextBox
    Friend WithEvents Text217 As System.Windows.Forms.TextBox
    Friend WithEvents Text216 As System.Windows.Forms.TextBox
    Friend WithEvents Text212 As System.Windows.Forms.TextBox
    Friend WithEvents Text211 As System.Windows.Forms.TextBox
    Friend WithEvents Text210 As System.Windows.Forms.TextBox
    Friend WithEvents Text29 As System.Windows.Forms.TextBox
    Friend WithEvents Text28 As System.Windows.Forms.TextBox
    Friend WithEvents Text215 As System.Windows.Forms.TextBox
    Friend WithEvents Text214 As System.Windows.Forms.TextBox
    Friend WithEvents Text213 As System.Windows.Forms.TextBox
    Friend WithEvents Text27 As System.Windows.Forms.TextBox
    Friend WithEvents Text26 As System.Windows.Forms.TextBox
    Friend WithEvents Text25 As System.Windows.Forms.TextBox
    Friend WithEvents Text24 As System.Windows.Forms.TextBox
    Friend WithEvents Text23 As System.Windows.Forms.TextBox
    Friend WithEvents Text22 As System.Windows.Forms.TextBox
    Friend WithEvents Text21 As System.Windows.Forms.TextBox
    Friend WithEvents Text20 As System.Windows.Forms.TextBox
End Class
