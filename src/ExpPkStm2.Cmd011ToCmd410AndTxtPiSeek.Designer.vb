Partial Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    Friend WithEvents Cmd011 As System.Windows.Forms.Button
    Friend WithEvents Cmd012 As System.Windows.Forms.Button
    Friend WithEvents Cmd013 As System.Windows.Forms.Button
    Friend WithEvents Cmd014 As System.Windows.Forms.Button
    Friend WithEvents Cmd015 As System.Windows.Forms.Button
    Friend WithEvents Cmd016 As System.Windows.Forms.Button
    Friend WithEvents Cmd017 As System.Windows.Forms.Button
    Friend WithEvents Cmd018 As System.Windows.Forms.Button
    Friend WithEvents Cmd019 As System.Windows.Forms.Button
    Friend WithEvents Cmd020 As System.Windows.Forms.Button
    Friend WithEvents Cmd40 As System.Windows.Forms.Button
    Friend WithEvents Cmd41 As System.Windows.Forms.Button
    Friend WithEvents Cmd42 As System.Windows.Forms.Button
    Friend WithEvents Cmd43 As System.Windows.Forms.Button
    Friend WithEvents Cmd44 As System.Windows.Forms.Button
    Friend WithEvents Cmd45 As System.Windows.Forms.Button
    Friend WithEvents Cmd46 As System.Windows.Forms.Button
    Friend WithEvents Cmd47 As System.Windows.Forms.Button
    Friend WithEvents Cmd48 As System.Windows.Forms.Button
    Friend WithEvents Cmd49 As System.Windows.Forms.Button
    Friend WithEvents Cmd410 As System.Windows.Forms.Button
    Friend WithEvents TxtPiSeek As System.Windows.Forms.TextBox
End Class
