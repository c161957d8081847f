Partial Class ReportTutor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text315 As System.Windows.Forms.TextBox
    Friend WithEvents Text314 As System.Windows.Forms.TextBox
    Friend WithEvents Text313 As System.Windows.Forms.TextBox
    Friend WithEvents Text312 As System.Windows.Forms.TextBox
    Friend WithEvents Text311 As System.Windows.Forms.TextBox
    Friend WithEvents Text310 As System.Windows.Forms.TextBox
    Friend WithEvents Text39 As System.Windows.Forms.TextBox
    Friend WithEvents Text38 As System.Windows.Forms.TextBox
    Friend WithEvents Text37 As System.Windows.Forms.TextBox
    Friend WithEvents Text36 As System.Windows.Forms.TextBox
    Friend WithEvents Text35 As System.Windows.Forms.TextBox
    Friend WithEvents Text34 As System.Windows.Forms.TextBox
    Friend WithEvents Text33 As System.Windows.Forms.TextBox
    Friend WithEvents Text32 As System.Windows.Forms.TextBox
    Friend WithEvents Text31 As System.Windows.Forms.TextBox
    Friend WithEvents Text30 As System.Windows.Forms.TextBox
    Friend WithEvents Text250 As System.Windows.Forms.TextBox
    Friend WithEvents Text249 As System.Windows.Forms.TextBox
    Friend WithEvents Text248 As System.Windows.Forms.TextBox
    Friend WithEvents Text247 As System.Windows.Forms.TextBox
    Friend WithEvents Text246 As System.Windows.Forms.TextBox
    Friend WithEvents Text245 As System.Windows.Forms.TextBox
    Friend WithEvents Text244 As System.Windows.Forms.TextBox
    Friend WithEvents Text243 As System.Windows.Forms.TextBox
    Friend WithEvents Text242 As System.Windows.Forms.TextBox
    Friend WithEvents Text241 As System.Windows.Forms.TextBox
    Friend WithEvents Text240 As System.Windows.Forms.TextBox
    Friend WithEvents Text239 As System.Windows.Forms.TextBox
    Friend WithEvents Text238 As System.Windows.Forms.TextBox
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
End Class
