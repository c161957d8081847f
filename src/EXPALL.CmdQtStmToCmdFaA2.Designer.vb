Partial Class EXPALL
    Inherits System.Windows.Forms.Form

    Friend WithEvents CmdQtStm As System.Windows.Forms.Button
    Friend WithEvents CmdPiStm As System.Windows.Forms.Button
    Friend WithEvents CmdFaStm As System.Windows.Forms.Button
    Friend WithEvents CmdOdrStm As System.Windows.Forms.Button
    Friend WithEvents CmdCstmStm As System.Windows.Forms.Button
    Friend WithEvents CmdCntyStm As System.Windows.Forms.Button
    Friend WithEvents CmdAllData As System.Windows.Forms.Button
    Friend WithEvents CmdPkg As System.Windows.Forms.Button
    Friend WithEvents CmdPkg2 As System.Windows.Forms.Button
    Friend WithEvents CmdPay As System.Windows.Forms.Button
    Friend WithEvents CmdStk As System.Windows.Forms.Button
    Friend WithEvents CmdStat As System.Windows.Forms.Button
    Friend WithEvents CmdMtnStm As System.Windows.Forms.Button
    Friend WithEvents CmdExit As System.Windows.Forms.Button
    Friend WithEvents CmdQtA0 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA1 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA2 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA3 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA4 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA5 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA6 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA7 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA8 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA9 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA10 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA11 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA12 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA13 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA14 As System.Windows.Forms.Button
    Friend WithEvents CmdQtA15 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA0 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA1 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA2 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA3 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA4 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA5 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA6 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA7 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA8 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA9 As System.Windows.Forms.Button
    Friend WithEvents CMdPiA10 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA11 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA12 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA13 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA14 As System.Windows.Forms.Button
    Friend WithEvents CmdPiA15 As System.Windows.Forms.Button
    Friend WithEvents CmdFaA0 As System.Windows.Forms.Button
    Friend WithEvents CmdFaA1 As System.Windows.Forms.Button
    Friend WithEvents CmdFaA2 As System.Windows.Forms.Button

End Class
