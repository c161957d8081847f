Partial Class EXPALL
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは、Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CmdQtStm = New System.Windows.Forms.Button()
        Me.CmdPiStm = New System.Windows.Forms.Button()
        Me.CmdFaStm = New System.Windows.Forms.Button()
        Me.CmdOdrStm = New System.Windows.Forms.Button()
        Me.CmdCstmStm = New System.Windows.Forms.Button()
        Me.CmdCntyStm = New System.Windows.Forms.Button()
        Me.CmdAllData = New System.Windows.Forms.Button()
        Me.CmdPkg = New System.Windows.Forms.Button()
        Me.CmdPkg2 = New System.Windows.Forms.Button()
        Me.CmdPay = New System.Windows.Forms.Button()
        Me.CmdStk = New System.Windows.Forms.Button()
        Me.CmdStat = New System.Windows.Forms.Button()
        Me.CmdMtnStm = New System.Windows.Forms.Button()
        Me.CmdExit = New System.Windows.Forms.Button()
        Me.CmdQtA0 = New System.Windows.Forms.Button()
        Me.CmdQtA1 = New System.Windows.Forms.Button()
        Me.CmdQtA2 = New System.Windows.Forms.Button()
        Me.CmdQtA3 = New System.Windows.Forms.Button()
        Me.CmdQtA4 = New System.Windows.Forms.Button()
        Me.CmdQtA5 = New System.Windows.Forms.Button()
        Me.CmdQtA6 = New System.Windows.Forms.Button()
        Me.CmdQtA7 = New System.Windows.Forms.Button()
        Me.CmdQtA8 = New System.Windows.Forms.Button()
        Me.CmdQtA9 = New System.Windows.Forms.Button()
        Me.CmdQtA10 = New System.Windows.Forms.Button()
        Me.CmdQtA11 = New System.Windows.Forms.Button()
        Me.CmdQtA12 = New System.Windows.Forms.Button()
        Me.CmdQtA13 = New System.Windows.Forms.Button()
        Me.CmdQtA14 = New System.Windows.Forms.Button()
        Me.CmdQtA15 = New System.Windows.Forms.Button()
        Me.CmdPiA0 = New System.Windows.Forms.Button()
        Me.CmdPiA1 = New System.Windows.Forms.Button()
        Me.CmdPiA2 = New System.Windows.Forms.Button()
        Me.CmdPiA3 = New System.Windows.Forms.Button()
        Me.CmdPiA4 = New System.Windows.Forms.Button()
        Me.CmdPiA5 = New System.Windows.Forms.Button()
        Me.CmdPiA6 = New System.Windows.Forms.Button()
        Me.CmdPiA7 = New System.Windows.Forms.Button()
        Me.CmdPiA8 = New System.Windows.Forms.Button()
        Me.CmdPiA9 = New System.Windows.Forms.Button()
        Me.CMdPiA10 = New System.Windows.Forms.Button()
        Me.CmdPiA11 = New System.Windows.Forms.Button()
        Me.CmdPiA12 = New System.Windows.Forms.Button()
        Me.CmdPiA13 = New System.Windows.Forms.Button()
        Me.CmdPiA14 = New System.Windows.Forms.Button()
        Me.CmdPiA15 = New System.Windows.Forms.Button()
        Me.CmdFaA0 = New System.Windows.Forms.Button()
        Me.CmdFaA1 = New System.Windows.Forms.Button()
        Me.CmdFaA2 = New System.Windows.Forms.Button()
        Me.CmdFaA3 = New System.Windows.Forms.Button()
        Me.CmdFaA4 = New System.Windows.Forms.Button()
        Me.CmdFaA5 = New System.Windows.Forms.Button()
        Me.CmdFaA6 = New System.Windows.Forms.Button()
        Me.CmdFaA7 = New System.Windows.Forms.Button()
        Me.CmdFaA8 = New System.Windows.Forms.Button()
        Me.CmdFaA9 = New System.Windows.Forms.Button()
        Me.CmdFaA10 = New System.Windows.Forms.Button()
        Me.CmdFaA11 = New System.Windows.Forms.Button()
        Me.CmdFaA12 = New System.Windows.Forms.Button()
        Me.CmdFaA13 = New System.Windows.Forms.Button()
        Me.CmdFaA14 = New System.Windows.Forms.Button()
        Me.CmdFaA15 = New System.Windows.Forms.Button()
        Me.CmdOdrA0 = New System.Windows.Forms.Button()
        Me.CmdOdrA1 = New System.Windows.Forms.Button()
        Me.CmdOdrA2 = New System.Windows.Forms.Button()
        Me.CmdOdrA3 = New System.Windows.Forms.Button()
        Me.CmdOdrA4 = New System.Windows.Forms.Button()
        Me.CmdOdrA5 = New System.Windows.Forms.Button()
        Me.CmdOdrA6 = New System.Windows.Forms.Button()
        Me.CmdOdrA7 = New System.Windows.Forms.Button()
        Me.CmdOdrA8 = New System.Windows.Forms.Button()
        Me.CmdOdrA9 = New System.Windows.Forms.Button()
        Me.CmdOdrA10 = New System.Windows.Forms.Button()
        Me.CmdOdrA11 = New System.Windows.Forms.Button()
        Me.CmdOdrA12 = New System.Windows.Forms.Button()
        Me.CmdOdrA13 = New System.Windows.Forms.Button()
        Me.CmdOdrA14 = New System.Windows.Forms.Button()
        Me.CmdOdrA15 = New System.Windows.Forms.Button()
        Me.CmdCstmA0 = New System.Windows.Forms.Button()
        Me.CmdCstmA1 = New System.Windows.Forms.Button()
        Me.CmdCstmA2 = New System.Windows.Forms.Button()
        Me.CmdCstmA3 = New System.Windows.Forms.Button()
        Me.CmdCstmA4 = New System.Windows.Forms.Button()
        Me.CmdCstmA5 = New System.Windows.Forms.Button()
        Me.CmdCstmA6 = New System.Windows.Forms.Button()
        Me.CmdCstmA7 = New System.Windows.Forms.Button()
        Me.CmdCstmA8 = New System.Windows.Forms.Button()
        Me.CmdCstmA9 = New System.Windows.Forms.Button()
        Me.CmdCstmA10 = New System.Windows.Forms.Button()
        Me.CmdCstmA11 = New System.Windows.Forms.Button()
        Me.CmdCstmA12 = New System.Windows.Forms.Button()
        Me.CmdCstmA13 = New System.Windows.Forms.Button()
        Me.CmdCstmA14 = New System.Windows.Forms.Button()
        Me.CmdCstmA15 = New System.Windows.Forms.Button()
        Me.CmdCntyA0 = New System.Windows.Forms.Button()
        Me.CmdCntyA1 = New System.Windows.Forms.Button()
        Me.CmdCntyA2 = New System.Windows.Forms.Button()
        Me.CmdCntyA3 = New System.Windows.Forms.Button()
        Me.CmdCntyA4 = New System.Windows.Forms.Button()
        Me.CmdCntyA5 = New System.Windows.Forms.Button()
        Me.CmdCntyA6 = New System.Windows.Forms.Button()
        Me.CmdCntyA7 = New System.Windows.Forms.Button()
        Me.CmdCntyA8 = New System.Windows.Forms.Button()
        Me.CmdCntyA9 = New System.Windows.Forms.Button()
        Me.CmdCntyA10 = New System.Windows.Forms.Button()
        Me.CmdCntyA11 = New System.Windows.Forms.Button()
        Me.CmdCntyA13 = New System.Windows.Forms.Button()
        Me.CmdCntyA14 = New System.Windows.Forms.Button()
        Me.CmdCntyA15 = New System.Windows.Forms.Button()
        Me.CmdAllA0 = New System.Windows.Forms.Button()
        Me.CmdAllA1 = New System.Windows.Forms.Button()
        Me.CmdAllA2 = New System.Windows.Forms.Button()
        Me.CmdAllA3 = New System.Windows.Forms.Button()
        Me.CmdAllA4 = New System.Windows.Forms.Button()
        Me.CmdAllA5 = New System.Windows.Forms.Button()
        Me.CmdAllA6 = New System.Windows.Forms.Button()
        Me.CmdAllA7 = New System.Windows.Forms.Button()
        Me.CmdAllA8 = New System.Windows.Forms.Button()
        Me.CmdAllA9 = New System.Windows.Forms.Button()
        Me.CmdAllA10 = New System.Windows.Forms.Button()
        Me.CmdAllA11 = New System.Windows.Forms.Button()
        Me.CmdAllA12 = New System.Windows.Forms.Button()
        Me.CmdAllA13 = New System.Windows.Forms.Button()
        Me.CmdAllA14 = New System.Windows.Forms.Button()
        Me.CmdAllA15 = New System.Windows.Forms.Button()
        Me.CmdPkgA0 = New System.Windows.Forms.Button()
        Me.CmdPkgA1 = New System.Windows.Forms.Button()
        Me.CmdPkgA2 = New System.Windows.Forms.Button()
        Me.CmdPkgA3 = New System.Windows.Forms.Button()
        Me.CmdPkgA4 = New System.Windows.Forms.Button()
        Me.CmdPkgA5 = New System.Windows.Forms.Button()
        Me.CmdPkgA6 = New System.Windows.Forms.Button()
        Me.CmdPkgA7 = New System.Windows.Forms.Button()
        Me.CmdPkgA8 = New System.Windows.Forms.Button()
        Me.CmdPkgA9 = New System.Windows.Forms.Button()
        Me.CmdPkgA10 = New System.Windows.Forms.Button()
        Me.CmdPkgA11 = New System.Windows.Forms.Button()
        Me.CmdPkgA12 = New System.Windows.Forms.Button()
        Me.CmdPkgA13 = New System.Windows.Forms.Button()
        Me.CmdPkgA14 = New System.Windows.Forms.Button()
        Me.CmdPkgA15 = New System.Windows.Forms.Button()
        Me.CmdPkg2A0 = New System.Windows.Forms.Button()
        Me.CndPkg2A1 = New System.Windows.Forms.Button()
        Me.CmdPkg2A2 = New System.Windows.Forms.Button()
        Me.CmdPkg2A3 = New System.Windows.Forms.Button()
        Me.CmdPkg2A4 = New System.Windows.Forms.Button()
        Me.CmdPkg2A5 = New System.Windows.Forms.Button()
        Me.CmdPkg2A6 = New System.Windows.Forms.Button()
        Me.CmdPkg2A7 = New System.Windows.Forms.Button()
        Me.CmdPkg2A8 = New System.Windows.Forms.Button()
        Me.CmdPkg2A9 = New System.Windows.Forms.Button()
        Me.CmdPkg2A10 = New System.Windows.Forms.Button()
        Me.CmdPkg2A11 = New System.Windows.Forms.Button()
        Me.CmdPkg2A12 = New System.Windows.Forms.Button()
        Me.CmdPkg2A13 = New System.Windows.Forms.Button()
        Me.CmdPkg2A14 = New System.Windows.Forms.Button()
        Me.CmdPkg2A15 = New System.Windows.Forms.Button()
        Me.CmdPayA0 = New System.Windows.Forms.Button()
        Me.CmdPayA1 = New System.Windows.Forms.Button()
        Me.CmdPayA2 = New System.Windows.Forms.Button()
        Me.CmdPayA3 = New System.Windows.Forms.Button()
        Me.CmdPayA4 = New System.Windows.Forms.Button()
        Me.CmdPayA5 = New System.Windows.Forms.Button()
        Me.CmdPayA6 = New System.Windows.Forms.Button()
        Me.CmdPayA7 = New System.Windows.Forms.Button()
        Me.CmdPayA8 = New System.Windows.Forms.Button()
        Me.CmdPayA9 = New System.Windows.Forms.Button()
        Me.CmdPayA10 = New System.Windows.Forms.Button()
        Me.CmdPayA11 = New System.Windows.Forms.Button()
        Me.CmdPayA12 = New System.Windows.Forms.Button()
        Me.CmdPayA13 = New System.Windows.Forms.Button()
        Me.CmdPayA14 = New System.Windows.Forms.Button()
        Me.CmdPayA15 = New System.Windows.Forms.Button()
        Me.CmdStkA0 = New System.Windows.Forms.Button()
        Me.CmdStkA1 = New System.Windows.Forms.Button()
        Me.CmdStkA2 = New System.Windows.Forms.Button()
        Me.CmdStkA3 = New System.Windows.Forms.Button()
        Me.CmdStkA4 = New System.Windows.Forms.Button()
        Me.CmdStkA5 = New System.Windows.Forms.Button()
        Me.CmdStkA6 = New System.Windows.Forms.Button()
        Me.CmdStkA7 = New System.Windows.Forms.Button()
        Me.CmdStkA8 = New System.Windows.Forms.Button()
        Me.CmdStkA9 = New System.Windows.Forms.Button()
        Me.CmdStkA10 = New System.Windows.Forms.Button()
        Me.CmdStkA11 = New System.Windows.Forms.Button()
        Me.CmdStkA12 = New System.Windows.Forms.Button()
        Me.CmdStkA13 = New System.Windows.Forms.Button()
        Me.CmdStkA14 = New System.Windows.Forms.Button()
        Me.CmdStkA15 = New System.Windows.Forms.Button()
        Me.CmdStatA0 = New System.Windows.Forms.Button()
        Me.CmdStatA1 = New System.Windows.Forms.Button()
        Me.CmdStatA2 = New System.Windows.Forms.Button()
        Me.CmdStatA3 = New System.Windows.Forms.Button()
        Me.CmdStatA4 = New System.Windows.Forms.Button()
        Me.CmdStatA5 = New System.Windows.Forms.Button()
        Me.CmdStatA6 = New System.Windows.Forms.Button()
        Me.CmdStatA7 = New System.Windows.Forms.Button()
        Me.CmdStatA8 = New System.Windows.Forms.Button()
        Me.CmdStatA9 = New System.Windows.Forms.Button()
        Me.CmdStatA10 = New System.Windows.Forms.Button()
        Me.CmdStatA11 = New System.Windows.Forms.Button()
        Me.CmdSatA11 = New System.Windows.Forms.Button()
        Me.CmdStatA12 = New System.Windows.Forms.Button()
        Me.CmdStatA13 = New System.Windows.Forms.Button()
        Me.CmdStatA14 = New System.Windows.Forms.Button()
        Me.CmdStatA15 = New System.Windows.Forms.Button()
        Me.CmdMtnA0 = New System.Windows.Forms.Button()
        Me.CmdMtnA1 = New System.Windows.Forms.Button()
        Me.CmdMtnA2 = New System.Windows.Forms.Button()
        Me.CmdMtnA3 = New System.Windows.Forms.Button()
        Me.CmdMtnA4 = New System.Windows.Forms.Button()
        Me.CmdMtnA5 = New System.Windows.Forms.Button()
        Me.CmdMtnA6 = New System.Windows.Forms.Button()
        Me.CmdMtnA7 = New System.Windows.Forms.Button()
        Me.CmdMtnA8 = New System.Windows.Forms.Button()
        Me.CmdMtnA9 = New System.Windows.Forms.Button()
        Me.CmdMtnA10 = New System.Windows.Forms.Button()
        Me.CmdMtnA11 = New System.Windows.Forms.Button()
        Me.CmdMtnA12 = New System.Windows.Forms.Button()
        Me.CmdMtnA13 = New System.Windows.Forms.Button()
        Me.CmdMtnA14 = New System.Windows.Forms.Button()
        Me.CmdMtnA15 = New System.Windows.Forms.Button()
        Me.CmdSin = New System.Windows.Forms.Button()
        Me.CmdNet = New System.Windows.Forms.Button()
        Me.CmdNoteBook = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FramDpt = New System.Windows.Forms.GroupBox()
        Me.Option110 = New System.Windows.Forms.RadioButton()
        Me.Option19 = New System.Windows.Forms.RadioButton()
        Me.OPtion18 = New System.Windows.Forms.RadioButton()
        Me.Option17 = New System.Windows.Forms.RadioButton()
        Me.Option16 = New System.Windows.Forms.RadioButton()
        Me.Option15 = New System.Windows.Forms.RadioButton()
        Me.Option14 = New System.Windows.Forms.RadioButton()
        Me.Option13 = New System.Windows.Forms.RadioButton()
        Me.Option12 = New System.Windows.Forms.RadioButton()
        Me.Option11 = New System.Windows.Forms.RadioButton()
        Me.Option10 = New System.Windows.Forms.RadioButton()
        Me.Text10 = New System.Windows.Forms.TextBox()
        Me.Text11 = New System.Windows.Forms.TextBox()
        Me.Text12 = New System.Windows.Forms.TextBox()
        Me.Text13 = New System.Windows.Forms.TextBox()
        Me.Text14 = New System.Windows.Forms.TextBox()
        Me.Text15 = New System.Windows.Forms.TextBox()
        Me.Text16 = New System.Windows.Forms.TextBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CmdChoDpt = New System.Windows.Forms.Button()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.CmdPkg2A1 = New System.Windows.Forms.Button()
        Me.CmdCntyA12 = New System.Windows.Forms.Button()
        Me.CmdExtend = New System.Windows.Forms.Button()
        Me.CmdChgVer = New System.Windows.Forms.Button()
        Me.CmdMenu = New System.Windows.Forms.Button()
        Me.CmdTfrBuy = New System.Windows.Forms.Button()
        Me.CmdCardBuy = New System.Windows.Forms.Button()
        Me.TextFlash = New System.Windows.Forms.TextBox()
        Me.CmdBig = New System.Windows.Forms.Button()
        Me.CmdDoBig = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.LblExp0 = New System.Windows.Forms.Label()
        Me.CmdTutor0 = New System.Windows.Forms.Button()
        Me.CmdTutor1 = New System.Windows.Forms.Button()
        Me.CmdTutor2 = New System.Windows.Forms.Button()
        Me.CmdTutor3 = New System.Windows.Forms.Button()
        Me.CmdTutor4 = New System.Windows.Forms.Button()
        Me.CmdTutor5 = New System.Windows.Forms.Button()
        Me.CmdTutor6 = New System.Windows.Forms.Button()
        Me.CmdTutor7 = New System.Windows.Forms.Button()
        Me.CmdTutor8 = New System.Windows.Forms.Button()
        Me.CmdTutor9 = New System.Windows.Forms.Button()
        Me.CmdTutor10 = New System.Windows.Forms.Button()
        Me.CmdShow0 = New System.Windows.Forms.Button()
        Me.CmdShow1 = New System.Windows.Forms.Button()
        Me.LblExp1 = New System.Windows.Forms.Label()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.BtnLocal = New System.Windows.Forms.Button()
        Me.BtnVm = New System.Windows.Forms.Button()
        Me.BtnGoHome = New System.Windows.Forms.Button()
        Me.BtnBack = New System.Windows.Forms.Button()
        Me.BtnLeave = New System.Windows.Forms.Button()
        Me.BtnEnter = New System.Windows.Forms.Button()
        Me.CmdRpt0 = New System.Windows.Forms.Button()
        Me.CmdRpt1 = New System.Windows.Forms.Button()
        Me.CmdRpt2 = New System.Windows.Forms.Button()
        Me.CmdRpt3 = New System.Windows.Forms.Button()
        Me.CmdRpt4 = New System.Windows.Forms.Button()
        Me.CmdRpt5 = New System.Windows.Forms.Button()
        Me.CmdRpt6 = New System.Windows.Forms.Button()
        Me.CmdRpt7 = New System.Windows.Forms.Button()
        Me.CmdRpt8 = New System.Windows.Forms.Button()
        Me.CmdRpt9 = New System.Windows.Forms.Button()
        Me.CmdRpt10 = New System.Windows.Forms.Button()
        Me.CmdRpt11 = New System.Windows.Forms.Button()
        Me.CmdRpt12 = New System.Windows.Forms.Button()
        Me.CmdRpt13 = New System.Windows.Forms.Button()
        Me.CmdRpt14 = New System.Windows.Forms.Button()
        Me.CmdRpt16 = New System.Windows.Forms.Button()
        Me.CmdRpt15 = New System.Windows.Forms.Button()
        Me.CmdRpt17 = New System.Windows.Forms.Button()
        Me.CmdRpt18 = New System.Windows.Forms.Button()
        Me.CmdRpt19 = New System.Windows.Forms.Button()
        Me.CmdRpt20 = New System.Windows.Forms.Button()
        Me.CmdRpt21 = New System.Windows.Forms.Button()
        Me.CmdRpt22 = New System.Windows.Forms.Button()
        Me.CmdRpt23 = New System.Windows.Forms.Button()
        Me.CmdGoTutor = New System.Windows.Forms.Button()
        Me.CmdBusy = New System.Windows.Forms.Button()
        Me.CmdCloud = New System.Windows.Forms.Button()
        Me.CmdAzure = New System.Windows.Forms.Button()
        Me.Text17 = New System.Windows.Forms.TextBox()
        Me.Text18 = New System.Windows.Forms.TextBox()
        Me.Text19 = New System.Windows.Forms.TextBox()
        Me.Text110 = New System.Windows.Forms.TextBox()
        Me.Text111 = New System.Windows.Forms.TextBox()
        Me.Text112 = New System.Windows.Forms.TextBox()
        Me.Text113 = New System.Windows.Forms.TextBox()
        Me.Text114 = New System.Windows.Forms.TextBox()
        Me.Text115 = New System.Windows.Forms.TextBox()
        Me.Text116 = New System.Windows.Forms.TextBox()
        Me.Text117 = New System.Windows.Forms.TextBox()
        Me.Text118 = New System.Windows.Forms.TextBox()
        Me.Text119 = New System.Windows.Forms.TextBox()
        Me.Text120 = New System.Windows.Forms.TextBox()
        Me.Text121 = New System.Windows.Forms.TextBox()
        Me.Text122 = New System.Windows.Forms.TextBox()
        Me.Text123 = New System.Windows.Forms.TextBox()
        Me.Text124 = New System.Windows.Forms.TextBox()
        Me.Text125 = New System.Windows.Forms.TextBox()
        Me.Text126 = New System.Windows.Forms.TextBox()
        Me.Text127 = New System.Windows.Forms.TextBox()
        Me.Text128 = New System.Windows.Forms.TextBox()
        Me.Text129 = New System.Windows.Forms.TextBox()
        Me.Text130 = New System.Windows.Forms.TextBox()
        Me.Text131 = New System.Windows.Forms.TextBox()
        Me.Text132 = New System.Windows.Forms.TextBox()
        Me.Text133 = New System.Windows.Forms.TextBox()
        Me.Text134 = New System.Windows.Forms.TextBox()
        Me.Text135 = New System.Windows.Forms.TextBox()
        Me.Text136 = New System.Windows.Forms.TextBox()
        Me.Text137 = New System.Windows.Forms.TextBox()
        Me.Text138 = New System.Windows.Forms.TextBox()
        Me.Text139 = New System.Windows.Forms.TextBox()
        Me.Text140 = New System.Windows.Forms.TextBox()
        Me.Text141 = New System.Windows.Forms.TextBox()
        Me.Text142 = New System.Windows.Forms.TextBox()
        Me.Text145 = New System.Windows.Forms.TextBox()
        Me.Text146 = New System.Windows.Forms.TextBox()
        Me.Text147 = New System.Windows.Forms.TextBox()
        Me.Text148 = New System.Windows.Forms.TextBox()
        Me.Text149 = New System.Windows.Forms.TextBox()
        Me.Text150 = New System.Windows.Forms.TextBox()
        Me.Text151 = New System.Windows.Forms.TextBox()
        Me.Text152 = New System.Windows.Forms.TextBox()
        Me.Text153 = New System.Windows.Forms.TextBox()
        Me.Text154 = New System.Windows.Forms.TextBox()
        Me.Text155 = New System.Windows.Forms.TextBox()
        Me.Text156 = New System.Windows.Forms.TextBox()
        Me.Text157 = New System.Windows.Forms.TextBox()
        Me.Text158 = New System.Windows.Forms.TextBox()
        Me.Text159 = New System.Windows.Forms.TextBox()
        Me.Text160 = New System.Windows.Forms.TextBox()
        Me.Text161 = New System.Windows.Forms.TextBox()
        Me.Text162 = New System.Windows.Forms.TextBox()
        Me.Text163 = New System.Windows.Forms.TextBox()
        Me.Text143 = New System.Windows.Forms.TextBox()
        Me.Text144 = New System.Windows.Forms.TextBox()
        Me.Text164 = New System.Windows.Forms.TextBox()
        Me.Text165 = New System.Windows.Forms.TextBox()
        Me.Text166 = New System.Windows.Forms.TextBox()
        Me.Text167 = New System.Windows.Forms.TextBox()
        Me.Text168 = New System.Windows.Forms.TextBox()
        Me.Text169 = New System.Windows.Forms.TextBox()
        Me.Text20 = New System.Windows.Forms.TextBox()
        Me.Text21 = New System.Windows.Forms.TextBox()
        Me.Text22 = New System.Windows.Forms.TextBox()
        Me.Text23 = New System.Windows.Forms.TextBox()
        Me.Text24 = New System.Windows.Forms.TextBox()
        Me.Text25 = New System.Windows.Forms.TextBox()
        Me.Text26 = New System.Windows.Forms.TextBox()
        Me.Text27 = New System.Windows.Forms.TextBox()
        Me.Text28 = New System.Windows.Forms.TextBox()
        Me.Text29 = New System.Windows.Forms.TextBox()
        Me.Text210 = New System.Windows.Forms.TextBox()
        Me.Text211 = New System.Windows.Forms.TextBox()
        Me.Text212 = New System.Windows.Forms.TextBox()
        Me.Text213 = New System.Windows.Forms.TextBox()
        Me.Text214 = New System.Windows.Forms.TextBox()
        Me.Text215 = New System.Windows.Forms.TextBox()
        Me.Text216 = New System.Windows.Forms.TextBox()
        Me.Text217 = New System.Windows.Forms.TextBox()
        Me.Text218 = New System.Windows.Forms.TextBox()
        Me.Text219 = New System.Windows.Forms.TextBox()
        Me.Text220 = New System.Windows.Forms.TextBox()
        Me.Text221 = New System.Windows.Forms.TextBox()
        Me.Text222 = New System.Windows.Forms.TextBox()
        Me.Text223 = New System.Windows.Forms.TextBox()
        Me.Text224 = New System.Windows.Forms.TextBox()
        Me.Text225 = New System.Windows.Forms.TextBox()
        Me.Text226 = New System.Windows.Forms.TextBox()
        Me.Text227 = New System.Windows.Forms.TextBox()
        Me.Text228 = New System.Windows.Forms.TextBox()
        Me.Text229 = New System.Windows.Forms.TextBox()
        Me.Text230 = New System.Windows.Forms.TextBox()
        Me.Text231 = New System.Windows.Forms.TextBox()
        Me.Text232 = New System.Windows.Forms.TextBox()
        Me.Text233 = New System.Windows.Forms.TextBox()
        Me.Text234 = New System.Windows.Forms.TextBox()
        Me.Text235 = New System.Windows.Forms.TextBox()
        Me.Text236 = New System.Windows.Forms.TextBox()
        Me.Text237 = New System.Windows.Forms.TextBox()
        Me.Text238 = New System.Windows.Forms.TextBox()
        Me.Text239 = New System.Windows.Forms.TextBox()
        Me.Text240 = New System.Windows.Forms.TextBox()
        Me.Text241 = New System.Windows.Forms.TextBox()
        Me.Text242 = New System.Windows.Forms.TextBox()
        Me.Text243 = New System.Windows.Forms.TextBox()
        Me.Text244 = New System.Windows.Forms.TextBox()
        Me.Text245 = New System.Windows.Forms.TextBox()
        Me.Text246 = New System.Windows.Forms.TextBox()
        Me.Text247 = New System.Windows.Forms.TextBox()
        Me.Text248 = New System.Windows.Forms.TextBox()
        Me.Text249 = New System.Windows.Forms.TextBox()
        Me.Text250 = New System.Windows.Forms.TextBox()
        Me.Text251 = New System.Windows.Forms.TextBox()
        Me.Text252 = New System.Windows.Forms.TextBox()
        Me.Text253 = New System.Windows.Forms.TextBox()
        Me.Text254 = New System.Windows.Forms.TextBox()
        Me.Text255 = New System.Windows.Forms.TextBox()
        Me.Text256 = New System.Windows.Forms.TextBox()
        Me.Text257 = New System.Windows.Forms.TextBox()
        Me.Text258 = New System.Windows.Forms.TextBox()
        Me.Text259 = New System.Windows.Forms.TextBox()
        Me.Text260 = New System.Windows.Forms.TextBox()
        Me.Text261 = New System.Windows.Forms.TextBox()
        Me.Text262 = New System.Windows.Forms.TextBox()
        Me.Text263 = New System.Windows.Forms.TextBox()
        Me.Text264 = New System.Windows.Forms.TextBox()
        Me.Text265 = New System.Windows.Forms.TextBox()
        Me.Text266 = New System.Windows.Forms.TextBox()
        Me.Text267 = New System.Windows.Forms.TextBox()
        Me.Text268 = New System.Windows.Forms.TextBox()
        Me.Text269 = New System.Windows.Forms.TextBox()
        Me.LblHelp = New System.Windows.Forms.Label()
        Me.CmdSeed = New System.Windows.Forms.Button()
        Me.BtnWatchMv = New System.Windows.Forms.Button()
        Me.CmdCmb = New System.Windows.Forms.Button()
        Me.TextFlashA = New System.Windows.Forms.TextBox()
        Me.FramDpt.SuspendLayout()
        Me.SuspendLayout()
        '
        'CmdQtStm
        '
        Me.CmdQtStm.Location = New System.Drawing.Point(7, 266)
        Me.CmdQtStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtStm.Name = "CmdQtStm"
        Me.CmdQtStm.Size = New System.Drawing.Size(70, 27)
        Me.CmdQtStm.TabIndex = 0
        Me.CmdQtStm.TabStop = False
        Me.CmdQtStm.Text = "CmdQtStm"
        Me.CmdQtStm.UseVisualStyleBackColor = True
        Me.CmdQtStm.Visible = False
        '
        'CmdPiStm
        '
        Me.CmdPiStm.Location = New System.Drawing.Point(13, 295)
        Me.CmdPiStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiStm.Name = "CmdPiStm"
        Me.CmdPiStm.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiStm.TabIndex = 1
        Me.CmdPiStm.TabStop = False
        Me.CmdPiStm.Text = "CmdPiStm"
        Me.CmdPiStm.UseVisualStyleBackColor = True
        Me.CmdPiStm.Visible = False
        '
        'CmdFaStm
        '
        Me.CmdFaStm.Location = New System.Drawing.Point(13, 325)
        Me.CmdFaStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaStm.Name = "CmdFaStm"
        Me.CmdFaStm.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaStm.TabIndex = 2
        Me.CmdFaStm.Text = "CmdFaStm"
        Me.CmdFaStm.UseVisualStyleBackColor = True
        Me.CmdFaStm.Visible = False
        '
        'CmdOdrStm
        '
        Me.CmdOdrStm.Location = New System.Drawing.Point(13, 354)
        Me.CmdOdrStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrStm.Name = "CmdOdrStm"
        Me.CmdOdrStm.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrStm.TabIndex = 3
        Me.CmdOdrStm.TabStop = False
        Me.CmdOdrStm.Text = "CmdOdrStm"
        Me.CmdOdrStm.UseVisualStyleBackColor = True
        Me.CmdOdrStm.Visible = False
        '
        'CmdCstmStm
        '
        Me.CmdCstmStm.Location = New System.Drawing.Point(13, 386)
        Me.CmdCstmStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmStm.Name = "CmdCstmStm"
        Me.CmdCstmStm.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmStm.TabIndex = 4
        Me.CmdCstmStm.TabStop = False
        Me.CmdCstmStm.Text = "CmdCstmStm"
        Me.CmdCstmStm.UseVisualStyleBackColor = True
        Me.CmdCstmStm.Visible = False
        '
        'CmdCntyStm
        '
        Me.CmdCntyStm.Location = New System.Drawing.Point(13, 416)
        Me.CmdCntyStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyStm.Name = "CmdCntyStm"
        Me.CmdCntyStm.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyStm.TabIndex = 5
        Me.CmdCntyStm.TabStop = False
        Me.CmdCntyStm.Text = "CmdCntyStm"
        Me.CmdCntyStm.UseVisualStyleBackColor = True
        Me.CmdCntyStm.Visible = False
        '
        'CmdAllData
        '
        Me.CmdAllData.Location = New System.Drawing.Point(10, 446)
        Me.CmdAllData.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllData.Name = "CmdAllData"
        Me.CmdAllData.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllData.TabIndex = 6
        Me.CmdAllData.TabStop = False
        Me.CmdAllData.Text = "CmdAllData"
        Me.CmdAllData.UseVisualStyleBackColor = True
        Me.CmdAllData.Visible = False
        '
        'CmdPkg
        '
        Me.CmdPkg.Location = New System.Drawing.Point(10, 476)
        Me.CmdPkg.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg.Name = "CmdPkg"
        Me.CmdPkg.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg.TabIndex = 7
        Me.CmdPkg.TabStop = False
        Me.CmdPkg.Text = "CmdPkg"
        Me.CmdPkg.UseVisualStyleBackColor = True
        Me.CmdPkg.Visible = False
        '
        'CmdPkg2
        '
        Me.CmdPkg2.Location = New System.Drawing.Point(13, 506)
        Me.CmdPkg2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2.Name = "CmdPkg2"
        Me.CmdPkg2.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2.TabIndex = 8
        Me.CmdPkg2.TabStop = False
        Me.CmdPkg2.Text = "CmdPkg2"
        Me.CmdPkg2.UseVisualStyleBackColor = True
        Me.CmdPkg2.Visible = False
        '
        'CmdPay
        '
        Me.CmdPay.Location = New System.Drawing.Point(151, 386)
        Me.CmdPay.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPay.Name = "CmdPay"
        Me.CmdPay.Size = New System.Drawing.Size(67, 28)
        Me.CmdPay.TabIndex = 9
        Me.CmdPay.TabStop = False
        Me.CmdPay.Text = "CmdPay"
        Me.CmdPay.UseVisualStyleBackColor = True
        Me.CmdPay.Visible = False
        '
        'CmdStk
        '
        Me.CmdStk.Location = New System.Drawing.Point(151, 416)
        Me.CmdStk.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStk.Name = "CmdStk"
        Me.CmdStk.Size = New System.Drawing.Size(67, 28)
        Me.CmdStk.TabIndex = 10
        Me.CmdStk.TabStop = False
        Me.CmdStk.Text = "CmdStk"
        Me.CmdStk.UseVisualStyleBackColor = True
        Me.CmdStk.Visible = False
        '
        'CmdStat
        '
        Me.CmdStat.Location = New System.Drawing.Point(151, 446)
        Me.CmdStat.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStat.Name = "CmdStat"
        Me.CmdStat.Size = New System.Drawing.Size(67, 28)
        Me.CmdStat.TabIndex = 11
        Me.CmdStat.TabStop = False
        Me.CmdStat.Text = "CmdStat"
        Me.CmdStat.UseVisualStyleBackColor = True
        Me.CmdStat.Visible = False
        '
        'CmdMtnStm
        '
        Me.CmdMtnStm.Location = New System.Drawing.Point(147, 474)
        Me.CmdMtnStm.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnStm.Name = "CmdMtnStm"
        Me.CmdMtnStm.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnStm.TabIndex = 12
        Me.CmdMtnStm.TabStop = False
        Me.CmdMtnStm.Text = "CmdMtnStm"
        Me.CmdMtnStm.UseVisualStyleBackColor = True
        Me.CmdMtnStm.Visible = False
        '
        'CmdExit
        '
        Me.CmdExit.Location = New System.Drawing.Point(147, 504)
        Me.CmdExit.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdExit.Name = "CmdExit"
        Me.CmdExit.Size = New System.Drawing.Size(67, 28)
        Me.CmdExit.TabIndex = 13
        Me.CmdExit.TabStop = False
        Me.CmdExit.Text = "CmdExit"
        Me.CmdExit.UseVisualStyleBackColor = True
        Me.CmdExit.Visible = False
        '
        'CmdQtA0
        '
        Me.CmdQtA0.Location = New System.Drawing.Point(79, 265)
        Me.CmdQtA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA0.Name = "CmdQtA0"
        Me.CmdQtA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA0.TabIndex = 14
        Me.CmdQtA0.TabStop = False
        Me.CmdQtA0.Text = "CmdQtA0"
        Me.CmdQtA0.UseVisualStyleBackColor = True
        Me.CmdQtA0.Visible = False
        '
        'CmdQtA1
        '
        Me.CmdQtA1.Location = New System.Drawing.Point(409, 266)
        Me.CmdQtA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA1.Name = "CmdQtA1"
        Me.CmdQtA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA1.TabIndex = 15
        Me.CmdQtA1.TabStop = False
        Me.CmdQtA1.Text = "Button1"
        Me.CmdQtA1.UseVisualStyleBackColor = True
        Me.CmdQtA1.Visible = False
        '
        'CmdQtA2
        '
        Me.CmdQtA2.Location = New System.Drawing.Point(417, 274)
        Me.CmdQtA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA2.Name = "CmdQtA2"
        Me.CmdQtA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA2.TabIndex = 16
        Me.CmdQtA2.TabStop = False
        Me.CmdQtA2.Text = "Button1"
        Me.CmdQtA2.UseVisualStyleBackColor = True
        Me.CmdQtA2.Visible = False
        '
        'CmdQtA3
        '
        Me.CmdQtA3.Location = New System.Drawing.Point(425, 282)
        Me.CmdQtA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA3.Name = "CmdQtA3"
        Me.CmdQtA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA3.TabIndex = 17
        Me.CmdQtA3.TabStop = False
        Me.CmdQtA3.Text = "Button1"
        Me.CmdQtA3.UseVisualStyleBackColor = True
        Me.CmdQtA3.Visible = False
        '
        'CmdQtA4
        '
        Me.CmdQtA4.Location = New System.Drawing.Point(433, 290)
        Me.CmdQtA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA4.Name = "CmdQtA4"
        Me.CmdQtA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA4.TabIndex = 18
        Me.CmdQtA4.TabStop = False
        Me.CmdQtA4.Text = "Button1"
        Me.CmdQtA4.UseVisualStyleBackColor = True
        Me.CmdQtA4.Visible = False
        '
        'CmdQtA5
        '
        Me.CmdQtA5.Location = New System.Drawing.Point(441, 298)
        Me.CmdQtA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA5.Name = "CmdQtA5"
        Me.CmdQtA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA5.TabIndex = 19
        Me.CmdQtA5.TabStop = False
        Me.CmdQtA5.Text = "Button1"
        Me.CmdQtA5.UseVisualStyleBackColor = True
        Me.CmdQtA5.Visible = False
        '
        'CmdQtA6
        '
        Me.CmdQtA6.Location = New System.Drawing.Point(449, 306)
        Me.CmdQtA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA6.Name = "CmdQtA6"
        Me.CmdQtA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA6.TabIndex = 20
        Me.CmdQtA6.TabStop = False
        Me.CmdQtA6.Text = "Button1"
        Me.CmdQtA6.UseVisualStyleBackColor = True
        Me.CmdQtA6.Visible = False
        '
        'CmdQtA7
        '
        Me.CmdQtA7.Location = New System.Drawing.Point(457, 314)
        Me.CmdQtA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA7.Name = "CmdQtA7"
        Me.CmdQtA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA7.TabIndex = 21
        Me.CmdQtA7.TabStop = False
        Me.CmdQtA7.Text = "Button1"
        Me.CmdQtA7.UseVisualStyleBackColor = True
        Me.CmdQtA7.Visible = False
        '
        'CmdQtA8
        '
        Me.CmdQtA8.Location = New System.Drawing.Point(465, 322)
        Me.CmdQtA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA8.Name = "CmdQtA8"
        Me.CmdQtA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA8.TabIndex = 22
        Me.CmdQtA8.TabStop = False
        Me.CmdQtA8.Text = "Button1"
        Me.CmdQtA8.UseVisualStyleBackColor = True
        Me.CmdQtA8.Visible = False
        '
        'CmdQtA9
        '
        Me.CmdQtA9.Location = New System.Drawing.Point(473, 330)
        Me.CmdQtA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA9.Name = "CmdQtA9"
        Me.CmdQtA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA9.TabIndex = 23
        Me.CmdQtA9.TabStop = False
        Me.CmdQtA9.Text = "Button1"
        Me.CmdQtA9.UseVisualStyleBackColor = True
        Me.CmdQtA9.Visible = False
        '
        'CmdQtA10
        '
        Me.CmdQtA10.Location = New System.Drawing.Point(481, 338)
        Me.CmdQtA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA10.Name = "CmdQtA10"
        Me.CmdQtA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA10.TabIndex = 24
        Me.CmdQtA10.TabStop = False
        Me.CmdQtA10.Text = "Button1"
        Me.CmdQtA10.UseVisualStyleBackColor = True
        Me.CmdQtA10.Visible = False
        '
        'CmdQtA11
        '
        Me.CmdQtA11.Location = New System.Drawing.Point(489, 346)
        Me.CmdQtA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA11.Name = "CmdQtA11"
        Me.CmdQtA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA11.TabIndex = 25
        Me.CmdQtA11.TabStop = False
        Me.CmdQtA11.Text = "Button1"
        Me.CmdQtA11.UseVisualStyleBackColor = True
        Me.CmdQtA11.Visible = False
        '
        'CmdQtA12
        '
        Me.CmdQtA12.Location = New System.Drawing.Point(497, 354)
        Me.CmdQtA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA12.Name = "CmdQtA12"
        Me.CmdQtA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA12.TabIndex = 26
        Me.CmdQtA12.TabStop = False
        Me.CmdQtA12.Text = "Button1"
        Me.CmdQtA12.UseVisualStyleBackColor = True
        Me.CmdQtA12.Visible = False
        '
        'CmdQtA13
        '
        Me.CmdQtA13.Location = New System.Drawing.Point(505, 362)
        Me.CmdQtA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA13.Name = "CmdQtA13"
        Me.CmdQtA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA13.TabIndex = 27
        Me.CmdQtA13.TabStop = False
        Me.CmdQtA13.Text = "Button1"
        Me.CmdQtA13.UseVisualStyleBackColor = True
        Me.CmdQtA13.Visible = False
        '
        'CmdQtA14
        '
        Me.CmdQtA14.Location = New System.Drawing.Point(513, 370)
        Me.CmdQtA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA14.Name = "CmdQtA14"
        Me.CmdQtA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA14.TabIndex = 28
        Me.CmdQtA14.TabStop = False
        Me.CmdQtA14.Text = "Button1"
        Me.CmdQtA14.UseVisualStyleBackColor = True
        Me.CmdQtA14.Visible = False
        '
        'CmdQtA15
        '
        Me.CmdQtA15.Location = New System.Drawing.Point(521, 378)
        Me.CmdQtA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdQtA15.Name = "CmdQtA15"
        Me.CmdQtA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdQtA15.TabIndex = 29
        Me.CmdQtA15.TabStop = False
        Me.CmdQtA15.Text = "Button1"
        Me.CmdQtA15.UseVisualStyleBackColor = True
        Me.CmdQtA15.Visible = False
        '
        'CmdPiA0
        '
        Me.CmdPiA0.Location = New System.Drawing.Point(82, 295)
        Me.CmdPiA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA0.Name = "CmdPiA0"
        Me.CmdPiA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA0.TabIndex = 30
        Me.CmdPiA0.TabStop = False
        Me.CmdPiA0.Text = "CmdPiA0"
        Me.CmdPiA0.UseVisualStyleBackColor = True
        Me.CmdPiA0.Visible = False
        '
        'CmdPiA1
        '
        Me.CmdPiA1.Location = New System.Drawing.Point(529, 386)
        Me.CmdPiA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA1.Name = "CmdPiA1"
        Me.CmdPiA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA1.TabIndex = 31
        Me.CmdPiA1.TabStop = False
        Me.CmdPiA1.Text = "Button1"
        Me.CmdPiA1.UseVisualStyleBackColor = True
        Me.CmdPiA1.Visible = False
        '
        'CmdPiA2
        '
        Me.CmdPiA2.Location = New System.Drawing.Point(537, 394)
        Me.CmdPiA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA2.Name = "CmdPiA2"
        Me.CmdPiA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA2.TabIndex = 32
        Me.CmdPiA2.TabStop = False
        Me.CmdPiA2.Text = "Button1"
        Me.CmdPiA2.UseVisualStyleBackColor = True
        Me.CmdPiA2.Visible = False
        '
        'CmdPiA3
        '
        Me.CmdPiA3.Location = New System.Drawing.Point(545, 402)
        Me.CmdPiA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA3.Name = "CmdPiA3"
        Me.CmdPiA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA3.TabIndex = 33
        Me.CmdPiA3.TabStop = False
        Me.CmdPiA3.Text = "Button1"
        Me.CmdPiA3.UseVisualStyleBackColor = True
        Me.CmdPiA3.Visible = False
        '
        'CmdPiA4
        '
        Me.CmdPiA4.Location = New System.Drawing.Point(553, 410)
        Me.CmdPiA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA4.Name = "CmdPiA4"
        Me.CmdPiA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA4.TabIndex = 34
        Me.CmdPiA4.TabStop = False
        Me.CmdPiA4.Text = "Button1"
        Me.CmdPiA4.UseVisualStyleBackColor = True
        Me.CmdPiA4.Visible = False
        '
        'CmdPiA5
        '
        Me.CmdPiA5.Location = New System.Drawing.Point(561, 418)
        Me.CmdPiA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA5.Name = "CmdPiA5"
        Me.CmdPiA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA5.TabIndex = 35
        Me.CmdPiA5.TabStop = False
        Me.CmdPiA5.Text = "Button1"
        Me.CmdPiA5.UseVisualStyleBackColor = True
        Me.CmdPiA5.Visible = False
        '
        'CmdPiA6
        '
        Me.CmdPiA6.Location = New System.Drawing.Point(569, 426)
        Me.CmdPiA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA6.Name = "CmdPiA6"
        Me.CmdPiA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA6.TabIndex = 36
        Me.CmdPiA6.TabStop = False
        Me.CmdPiA6.Text = "Button1"
        Me.CmdPiA6.UseVisualStyleBackColor = True
        Me.CmdPiA6.Visible = False
        '
        'CmdPiA7
        '
        Me.CmdPiA7.Location = New System.Drawing.Point(577, 434)
        Me.CmdPiA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA7.Name = "CmdPiA7"
        Me.CmdPiA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA7.TabIndex = 37
        Me.CmdPiA7.TabStop = False
        Me.CmdPiA7.Text = "Button1"
        Me.CmdPiA7.UseVisualStyleBackColor = True
        Me.CmdPiA7.Visible = False
        '
        'CmdPiA8
        '
        Me.CmdPiA8.Location = New System.Drawing.Point(585, 442)
        Me.CmdPiA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA8.Name = "CmdPiA8"
        Me.CmdPiA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA8.TabIndex = 38
        Me.CmdPiA8.TabStop = False
        Me.CmdPiA8.Text = "Button1"
        Me.CmdPiA8.UseVisualStyleBackColor = True
        Me.CmdPiA8.Visible = False
        '
        'CmdPiA9
        '
        Me.CmdPiA9.Location = New System.Drawing.Point(593, 450)
        Me.CmdPiA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA9.Name = "CmdPiA9"
        Me.CmdPiA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA9.TabIndex = 39
        Me.CmdPiA9.TabStop = False
        Me.CmdPiA9.Text = "Button1"
        Me.CmdPiA9.UseVisualStyleBackColor = True
        Me.CmdPiA9.Visible = False
        '
        'CMdPiA10
        '
        Me.CMdPiA10.Location = New System.Drawing.Point(601, 458)
        Me.CMdPiA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CMdPiA10.Name = "CMdPiA10"
        Me.CMdPiA10.Size = New System.Drawing.Size(67, 28)
        Me.CMdPiA10.TabIndex = 40
        Me.CMdPiA10.TabStop = False
        Me.CMdPiA10.Text = "Button1"
        Me.CMdPiA10.UseVisualStyleBackColor = True
        Me.CMdPiA10.Visible = False
        '
        'CmdPiA11
        '
        Me.CmdPiA11.Location = New System.Drawing.Point(609, 466)
        Me.CmdPiA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA11.Name = "CmdPiA11"
        Me.CmdPiA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA11.TabIndex = 41
        Me.CmdPiA11.TabStop = False
        Me.CmdPiA11.Text = "Button1"
        Me.CmdPiA11.UseVisualStyleBackColor = True
        Me.CmdPiA11.Visible = False
        '
        'CmdPiA12
        '
        Me.CmdPiA12.Location = New System.Drawing.Point(617, 474)
        Me.CmdPiA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA12.Name = "CmdPiA12"
        Me.CmdPiA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA12.TabIndex = 42
        Me.CmdPiA12.TabStop = False
        Me.CmdPiA12.Text = "Button1"
        Me.CmdPiA12.UseVisualStyleBackColor = True
        Me.CmdPiA12.Visible = False
        '
        'CmdPiA13
        '
        Me.CmdPiA13.Location = New System.Drawing.Point(625, 482)
        Me.CmdPiA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA13.Name = "CmdPiA13"
        Me.CmdPiA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA13.TabIndex = 43
        Me.CmdPiA13.TabStop = False
        Me.CmdPiA13.Text = "Button1"
        Me.CmdPiA13.UseVisualStyleBackColor = True
        Me.CmdPiA13.Visible = False
        '
        'CmdPiA14
        '
        Me.CmdPiA14.Location = New System.Drawing.Point(633, 490)
        Me.CmdPiA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA14.Name = "CmdPiA14"
        Me.CmdPiA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA14.TabIndex = 44
        Me.CmdPiA14.TabStop = False
        Me.CmdPiA14.Text = "Button1"
        Me.CmdPiA14.UseVisualStyleBackColor = True
        Me.CmdPiA14.Visible = False
        '
        'CmdPiA15
        '
        Me.CmdPiA15.Location = New System.Drawing.Point(641, 498)
        Me.CmdPiA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPiA15.Name = "CmdPiA15"
        Me.CmdPiA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdPiA15.TabIndex = 45
        Me.CmdPiA15.TabStop = False
        Me.CmdPiA15.Text = "Button1"
        Me.CmdPiA15.UseVisualStyleBackColor = True
        Me.CmdPiA15.Visible = False
        '
        'CmdFaA0
        '
        Me.CmdFaA0.Location = New System.Drawing.Point(78, 325)
        Me.CmdFaA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA0.Name = "CmdFaA0"
        Me.CmdFaA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA0.TabIndex = 46
        Me.CmdFaA0.TabStop = False
        Me.CmdFaA0.Text = "CmdFaA0"
        Me.CmdFaA0.UseVisualStyleBackColor = True
        Me.CmdFaA0.Visible = False
        '
        'CmdFaA1
        '
        Me.CmdFaA1.Location = New System.Drawing.Point(649, 506)
        Me.CmdFaA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA1.Name = "CmdFaA1"
        Me.CmdFaA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA1.TabIndex = 47
        Me.CmdFaA1.TabStop = False
        Me.CmdFaA1.Text = "Button1"
        Me.CmdFaA1.UseVisualStyleBackColor = True
        Me.CmdFaA1.Visible = False
        '
        'CmdFaA2
        '
        Me.CmdFaA2.Location = New System.Drawing.Point(657, 514)
        Me.CmdFaA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA2.Name = "CmdFaA2"
        Me.CmdFaA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA2.TabIndex = 48
        Me.CmdFaA2.TabStop = False
        Me.CmdFaA2.Text = "Button1"
        Me.CmdFaA2.UseVisualStyleBackColor = True
        Me.CmdFaA2.Visible = False
        '
        'CmdFaA3
        '
        Me.CmdFaA3.Location = New System.Drawing.Point(665, 522)
        Me.CmdFaA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA3.Name = "CmdFaA3"
        Me.CmdFaA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA3.TabIndex = 49
        Me.CmdFaA3.TabStop = False
        Me.CmdFaA3.Text = "Button1"
        Me.CmdFaA3.UseVisualStyleBackColor = True
        Me.CmdFaA3.Visible = False
        '
        'CmdFaA4
        '
        Me.CmdFaA4.Location = New System.Drawing.Point(673, 530)
        Me.CmdFaA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA4.Name = "CmdFaA4"
        Me.CmdFaA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA4.TabIndex = 50
        Me.CmdFaA4.TabStop = False
        Me.CmdFaA4.Text = "Button1"
        Me.CmdFaA4.UseVisualStyleBackColor = True
        Me.CmdFaA4.Visible = False
        '
        'CmdFaA5
        '
        Me.CmdFaA5.Location = New System.Drawing.Point(681, 538)
        Me.CmdFaA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA5.Name = "CmdFaA5"
        Me.CmdFaA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA5.TabIndex = 51
        Me.CmdFaA5.TabStop = False
        Me.CmdFaA5.Text = "Button1"
        Me.CmdFaA5.UseVisualStyleBackColor = True
        Me.CmdFaA5.Visible = False
        '
        'CmdFaA6
        '
        Me.CmdFaA6.Location = New System.Drawing.Point(689, 546)
        Me.CmdFaA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA6.Name = "CmdFaA6"
        Me.CmdFaA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA6.TabIndex = 52
        Me.CmdFaA6.TabStop = False
        Me.CmdFaA6.Text = "Button1"
        Me.CmdFaA6.UseVisualStyleBackColor = True
        Me.CmdFaA6.Visible = False
        '
        'CmdFaA7
        '
        Me.CmdFaA7.Location = New System.Drawing.Point(0, 0)
        Me.CmdFaA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA7.Name = "CmdFaA7"
        Me.CmdFaA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA7.TabIndex = 53
        Me.CmdFaA7.TabStop = False
        Me.CmdFaA7.Text = "Button1"
        Me.CmdFaA7.UseVisualStyleBackColor = True
        Me.CmdFaA7.Visible = False
        '
        'CmdFaA8
        '
        Me.CmdFaA8.Location = New System.Drawing.Point(8, 8)
        Me.CmdFaA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA8.Name = "CmdFaA8"
        Me.CmdFaA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA8.TabIndex = 54
        Me.CmdFaA8.TabStop = False
        Me.CmdFaA8.Text = "Button1"
        Me.CmdFaA8.UseVisualStyleBackColor = True
        Me.CmdFaA8.Visible = False
        '
        'CmdFaA9
        '
        Me.CmdFaA9.Location = New System.Drawing.Point(16, 16)
        Me.CmdFaA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA9.Name = "CmdFaA9"
        Me.CmdFaA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA9.TabIndex = 55
        Me.CmdFaA9.TabStop = False
        Me.CmdFaA9.Text = "Button1"
        Me.CmdFaA9.UseVisualStyleBackColor = True
        Me.CmdFaA9.Visible = False
        '
        'CmdFaA10
        '
        Me.CmdFaA10.Location = New System.Drawing.Point(24, 24)
        Me.CmdFaA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA10.Name = "CmdFaA10"
        Me.CmdFaA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA10.TabIndex = 56
        Me.CmdFaA10.TabStop = False
        Me.CmdFaA10.Text = "Button1"
        Me.CmdFaA10.UseVisualStyleBackColor = True
        Me.CmdFaA10.Visible = False
        '
        'CmdFaA11
        '
        Me.CmdFaA11.Location = New System.Drawing.Point(32, 32)
        Me.CmdFaA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA11.Name = "CmdFaA11"
        Me.CmdFaA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA11.TabIndex = 57
        Me.CmdFaA11.TabStop = False
        Me.CmdFaA11.Text = "Button1"
        Me.CmdFaA11.UseVisualStyleBackColor = True
        Me.CmdFaA11.Visible = False
        '
        'CmdFaA12
        '
        Me.CmdFaA12.Location = New System.Drawing.Point(40, 40)
        Me.CmdFaA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA12.Name = "CmdFaA12"
        Me.CmdFaA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA12.TabIndex = 58
        Me.CmdFaA12.TabStop = False
        Me.CmdFaA12.Text = "Button1"
        Me.CmdFaA12.UseVisualStyleBackColor = True
        Me.CmdFaA12.Visible = False
        '
        'CmdFaA13
        '
        Me.CmdFaA13.Location = New System.Drawing.Point(48, 48)
        Me.CmdFaA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA13.Name = "CmdFaA13"
        Me.CmdFaA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA13.TabIndex = 59
        Me.CmdFaA13.TabStop = False
        Me.CmdFaA13.Text = "Button1"
        Me.CmdFaA13.UseVisualStyleBackColor = True
        Me.CmdFaA13.Visible = False
        '
        'CmdFaA14
        '
        Me.CmdFaA14.Location = New System.Drawing.Point(56, 56)
        Me.CmdFaA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA14.Name = "CmdFaA14"
        Me.CmdFaA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA14.TabIndex = 60
        Me.CmdFaA14.TabStop = False
        Me.CmdFaA14.Text = "Button1"
        Me.CmdFaA14.UseVisualStyleBackColor = True
        Me.CmdFaA14.Visible = False
        '
        'CmdFaA15
        '
        Me.CmdFaA15.Location = New System.Drawing.Point(64, 64)
        Me.CmdFaA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdFaA15.Name = "CmdFaA15"
        Me.CmdFaA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdFaA15.TabIndex = 61
        Me.CmdFaA15.TabStop = False
        Me.CmdFaA15.Text = "Button1"
        Me.CmdFaA15.UseVisualStyleBackColor = True
        Me.CmdFaA15.Visible = False
        '
        'CmdOdrA0
        '
        Me.CmdOdrA0.Location = New System.Drawing.Point(78, 354)
        Me.CmdOdrA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA0.Name = "CmdOdrA0"
        Me.CmdOdrA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA0.TabIndex = 62
        Me.CmdOdrA0.TabStop = False
        Me.CmdOdrA0.Text = "CmdOdrA0"
        Me.CmdOdrA0.UseVisualStyleBackColor = True
        Me.CmdOdrA0.Visible = False
        '
        'CmdOdrA1
        '
        Me.CmdOdrA1.Location = New System.Drawing.Point(72, 72)
        Me.CmdOdrA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA1.Name = "CmdOdrA1"
        Me.CmdOdrA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA1.TabIndex = 63
        Me.CmdOdrA1.TabStop = False
        Me.CmdOdrA1.Text = "Button1"
        Me.CmdOdrA1.UseVisualStyleBackColor = True
        Me.CmdOdrA1.Visible = False
        '
        'CmdOdrA2
        '
        Me.CmdOdrA2.Location = New System.Drawing.Point(80, 80)
        Me.CmdOdrA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA2.Name = "CmdOdrA2"
        Me.CmdOdrA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA2.TabIndex = 64
        Me.CmdOdrA2.TabStop = False
        Me.CmdOdrA2.Text = "Button1"
        Me.CmdOdrA2.UseVisualStyleBackColor = True
        Me.CmdOdrA2.Visible = False
        '
        'CmdOdrA3
        '
        Me.CmdOdrA3.Location = New System.Drawing.Point(88, 88)
        Me.CmdOdrA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA3.Name = "CmdOdrA3"
        Me.CmdOdrA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA3.TabIndex = 65
        Me.CmdOdrA3.TabStop = False
        Me.CmdOdrA3.Text = "Button1"
        Me.CmdOdrA3.UseVisualStyleBackColor = True
        Me.CmdOdrA3.Visible = False
        '
        'CmdOdrA4
        '
        Me.CmdOdrA4.Location = New System.Drawing.Point(96, 96)
        Me.CmdOdrA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA4.Name = "CmdOdrA4"
        Me.CmdOdrA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA4.TabIndex = 66
        Me.CmdOdrA4.TabStop = False
        Me.CmdOdrA4.Text = "Button1"
        Me.CmdOdrA4.UseVisualStyleBackColor = True
        Me.CmdOdrA4.Visible = False
        '
        'CmdOdrA5
        '
        Me.CmdOdrA5.Location = New System.Drawing.Point(104, 104)
        Me.CmdOdrA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA5.Name = "CmdOdrA5"
        Me.CmdOdrA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA5.TabIndex = 67
        Me.CmdOdrA5.TabStop = False
        Me.CmdOdrA5.Text = "Button1"
        Me.CmdOdrA5.UseVisualStyleBackColor = True
        Me.CmdOdrA5.Visible = False
        '
        'CmdOdrA6
        '
        Me.CmdOdrA6.Location = New System.Drawing.Point(112, 112)
        Me.CmdOdrA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA6.Name = "CmdOdrA6"
        Me.CmdOdrA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA6.TabIndex = 68
        Me.CmdOdrA6.TabStop = False
        Me.CmdOdrA6.Text = "Button1"
        Me.CmdOdrA6.UseVisualStyleBackColor = True
        Me.CmdOdrA6.Visible = False
        '
        'CmdOdrA7
        '
        Me.CmdOdrA7.Location = New System.Drawing.Point(120, 120)
        Me.CmdOdrA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA7.Name = "CmdOdrA7"
        Me.CmdOdrA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA7.TabIndex = 69
        Me.CmdOdrA7.TabStop = False
        Me.CmdOdrA7.Text = "Button1"
        Me.CmdOdrA7.UseVisualStyleBackColor = True
        Me.CmdOdrA7.Visible = False
        '
        'CmdOdrA8
        '
        Me.CmdOdrA8.Location = New System.Drawing.Point(128, 128)
        Me.CmdOdrA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA8.Name = "CmdOdrA8"
        Me.CmdOdrA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA8.TabIndex = 70
        Me.CmdOdrA8.TabStop = False
        Me.CmdOdrA8.Text = "Button1"
        Me.CmdOdrA8.UseVisualStyleBackColor = True
        Me.CmdOdrA8.Visible = False
        '
        'CmdOdrA9
        '
        Me.CmdOdrA9.Location = New System.Drawing.Point(136, 136)
        Me.CmdOdrA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA9.Name = "CmdOdrA9"
        Me.CmdOdrA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA9.TabIndex = 71
        Me.CmdOdrA9.TabStop = False
        Me.CmdOdrA9.Text = "Button1"
        Me.CmdOdrA9.UseVisualStyleBackColor = True
        Me.CmdOdrA9.Visible = False
        '
        'CmdOdrA10
        '
        Me.CmdOdrA10.Location = New System.Drawing.Point(144, 144)
        Me.CmdOdrA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA10.Name = "CmdOdrA10"
        Me.CmdOdrA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA10.TabIndex = 72
        Me.CmdOdrA10.TabStop = False
        Me.CmdOdrA10.Text = "Button1"
        Me.CmdOdrA10.UseVisualStyleBackColor = True
        Me.CmdOdrA10.Visible = False
        '
        'CmdOdrA11
        '
        Me.CmdOdrA11.Location = New System.Drawing.Point(152, 152)
        Me.CmdOdrA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA11.Name = "CmdOdrA11"
        Me.CmdOdrA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA11.TabIndex = 73
        Me.CmdOdrA11.TabStop = False
        Me.CmdOdrA11.Text = "Button1"
        Me.CmdOdrA11.UseVisualStyleBackColor = True
        Me.CmdOdrA11.Visible = False
        '
        'CmdOdrA12
        '
        Me.CmdOdrA12.Location = New System.Drawing.Point(160, 160)
        Me.CmdOdrA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA12.Name = "CmdOdrA12"
        Me.CmdOdrA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA12.TabIndex = 74
        Me.CmdOdrA12.TabStop = False
        Me.CmdOdrA12.Text = "Button1"
        Me.CmdOdrA12.UseVisualStyleBackColor = True
        Me.CmdOdrA12.Visible = False
        '
        'CmdOdrA13
        '
        Me.CmdOdrA13.Location = New System.Drawing.Point(168, 168)
        Me.CmdOdrA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA13.Name = "CmdOdrA13"
        Me.CmdOdrA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA13.TabIndex = 75
        Me.CmdOdrA13.TabStop = False
        Me.CmdOdrA13.Text = "Button1"
        Me.CmdOdrA13.UseVisualStyleBackColor = True
        Me.CmdOdrA13.Visible = False
        '
        'CmdOdrA14
        '
        Me.CmdOdrA14.Location = New System.Drawing.Point(176, 176)
        Me.CmdOdrA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA14.Name = "CmdOdrA14"
        Me.CmdOdrA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA14.TabIndex = 76
        Me.CmdOdrA14.TabStop = False
        Me.CmdOdrA14.Text = "Button1"
        Me.CmdOdrA14.UseVisualStyleBackColor = True
        Me.CmdOdrA14.Visible = False
        '
        'CmdOdrA15
        '
        Me.CmdOdrA15.Location = New System.Drawing.Point(184, 184)
        Me.CmdOdrA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdOdrA15.Name = "CmdOdrA15"
        Me.CmdOdrA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdOdrA15.TabIndex = 77
        Me.CmdOdrA15.TabStop = False
        Me.CmdOdrA15.Text = "Button1"
        Me.CmdOdrA15.UseVisualStyleBackColor = True
        Me.CmdOdrA15.Visible = False
        '
        'CmdCstmA0
        '
        Me.CmdCstmA0.Location = New System.Drawing.Point(82, 386)
        Me.CmdCstmA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA0.Name = "CmdCstmA0"
        Me.CmdCstmA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA0.TabIndex = 78
        Me.CmdCstmA0.TabStop = False
        Me.CmdCstmA0.Text = "CmdCstmA0"
        Me.CmdCstmA0.UseVisualStyleBackColor = True
        Me.CmdCstmA0.Visible = False
        '
        'CmdCstmA1
        '
        Me.CmdCstmA1.Location = New System.Drawing.Point(192, 192)
        Me.CmdCstmA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA1.Name = "CmdCstmA1"
        Me.CmdCstmA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA1.TabIndex = 79
        Me.CmdCstmA1.TabStop = False
        Me.CmdCstmA1.Text = "CmdCstmA1"
        Me.CmdCstmA1.UseVisualStyleBackColor = True
        Me.CmdCstmA1.Visible = False
        '
        'CmdCstmA2
        '
        Me.CmdCstmA2.Location = New System.Drawing.Point(192, 190)
        Me.CmdCstmA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA2.Name = "CmdCstmA2"
        Me.CmdCstmA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA2.TabIndex = 80
        Me.CmdCstmA2.TabStop = False
        Me.CmdCstmA2.Text = "Button1"
        Me.CmdCstmA2.UseVisualStyleBackColor = True
        Me.CmdCstmA2.Visible = False
        '
        'CmdCstmA3
        '
        Me.CmdCstmA3.Location = New System.Drawing.Point(200, 200)
        Me.CmdCstmA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA3.Name = "CmdCstmA3"
        Me.CmdCstmA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA3.TabIndex = 81
        Me.CmdCstmA3.TabStop = False
        Me.CmdCstmA3.Text = "Button1"
        Me.CmdCstmA3.UseVisualStyleBackColor = True
        Me.CmdCstmA3.Visible = False
        '
        'CmdCstmA4
        '
        Me.CmdCstmA4.Location = New System.Drawing.Point(208, 208)
        Me.CmdCstmA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA4.Name = "CmdCstmA4"
        Me.CmdCstmA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA4.TabIndex = 82
        Me.CmdCstmA4.TabStop = False
        Me.CmdCstmA4.Text = "Button1"
        Me.CmdCstmA4.UseVisualStyleBackColor = True
        Me.CmdCstmA4.Visible = False
        '
        'CmdCstmA5
        '
        Me.CmdCstmA5.Location = New System.Drawing.Point(216, 216)
        Me.CmdCstmA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA5.Name = "CmdCstmA5"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
