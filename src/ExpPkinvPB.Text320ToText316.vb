' Declares five text box fields of a Windows form; WithEvents lets methods of this class handle
' their events through Handles clauses.
Partial Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Friend WithEvents Text320 As System.Windows.Forms.TextBox
    Friend WithEvents Text319 As System.Windows.Forms.TextBox
    Friend WithEvents Text318 As System.Windows.Forms.TextBox
    Friend WithEvents Text317 As System.Windows.Forms.TextBox
    Friend WithEvents Text316 As System.Windows.Forms.TextBox
End Class
