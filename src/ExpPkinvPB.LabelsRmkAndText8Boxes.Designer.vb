Partial Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label4100 As System.Windows.Forms.Label
    Friend WithEvents Label499 As System.Windows.Forms.Label
    Friend WithEvents Label498 As System.Windows.Forms.Label
    Friend WithEvents Label497 As System.Windows.Forms.Label
    Friend WithEvents Label496 As System.Windows.Forms.Label
    Friend WithEvents Label495 As System.Windows.Forms.Label
    Friend WithEvents Label494 As System.Windows.Forms.Label
    Friend WithEvents Label493 As System.Windows.Forms.Label
    Friend WithEvents Label492 As System.Windows.Forms.Label
    Friend WithEvents Label491 As System.Windows.Forms.Label
    Friend WithEvents Label490 As System.Windows.Forms.Label
    Friend WithEvents Label489 As System.Windows.Forms.Label
    Friend WithEvents Label488 As System.Windows.Forms.Label
    Friend WithEvents Label487 As System.Windows.Forms.Label
    Friend WithEvents Label486 As System.Windows.Forms.Label
    Friend WithEvents Label485 As System.Windows.Forms.Label
    Friend WithEvents Label484 As System.Windows.Forms.Label
    Friend WithEvents Label483 As System.Windows.Forms.Label
    Friend WithEvents Label482 As System.Windows.Forms.Label
    Friend WithEvents Label481 As System.Windows.Forms.Label
    Friend WithEvents Label480 As System.Windows.Forms.Label
    Friend WithEvents Label479 As System.Windows.Forms.Label
    Friend WithEvents Label478 As System.Windows.Forms.Label
    Friend WithEvents CmdAray2 As System.Windows.Forms.Button
    Friend WithEvents CmdAray1 As System.Windows.Forms.Button
    Friend WithEvents CmdAray0 As System.Windows.Forms.Button
    Friend WithEvents CmdEsc As System.Windows.Forms.Button
    Friend WithEvents FrameRmk As System.Windows.Forms.GroupBox
    Friend WithEvents Text8110 As System.Windows.Forms.TextBox
    Friend WithEvents Text8109 As System.Windows.Forms.TextBox
    Friend WithEvents Text8108 As System.Windows.Forms.TextBox
    Friend WithEvents Text8107 As System.Windows.Forms.TextBox
    Friend WithEvents Text106 As System.Windows.Forms.TextBox
    Friend WithEvents Text105 As System.Windows.Forms.TextBox
    Friend WithEvents Text8104 As System.Windows.Forms.TextBox
    Friend WithEvents Text8103 As System.Windows.Forms.TextBox
    Friend WithEvents Text8102 As System.Windows.Forms.TextBox
    Friend WithEvents Text8100 As System.Windows.Forms.TextBox
    Friend WithEvents Text899 As System.Windows.Forms.TextBox
    Friend WithEvents Text897 As System.Windows.Forms.TextBox
    Friend WithEvents Text896 As System.Windows.Forms.TextBox
    Friend WithEvents Text8101 As System.Windows.Forms.TextBox
    Friend WithEvents Text898 As System.Windows.Forms.TextBox
    Friend WithEvents Text895 As System.Windows.Forms.TextBox
    Friend WithEvents Text894 As System.Windows.Forms.TextBox
    Friend WithEvents Text893 As System.Windows.Forms.TextBox
    Friend WithEvents Text892 As System.Windows.Forms.TextBox
    Friend WithEvents Text891 As System.Windows.Forms.TextBox
    Friend WithEvents Text890 As System.Windows.Forms.TextBox
    Friend WithEvents Text889 As System.Windows.Forms.TextBox
    Friend WithEvents Text887 As System.Windows.Forms.TextBox
    Friend WithEvents Text886 As System.Windows.Forms.TextBox
    Friend WithEvents Text884 As System.Windows.Forms.TextBox

End Class
