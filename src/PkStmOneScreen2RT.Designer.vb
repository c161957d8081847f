Partial Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LabelNowPk = New System.Windows.Forms.Label()
        Me.LblPkExp5 = New System.Windows.Forms.Label()
        Me.LabelRs2Exp = New System.Windows.Forms.Label()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.BtnShowPk = New System.Windows.Forms.Button()
        Me.BtnShowPi = New System.Windows.Forms.Button()
        Me.LblPiExp5 = New System.Windows.Forms.Label()
        Me.FramePkgNo = New System.Windows.Forms.GroupBox()
        Me.OptPkNo2 = New System.Windows.Forms.RadioButton()
        Me.OptPkNo1 = New System.Windows.Forms.RadioButton()
        Me.BtnChoOk = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.PanelRs2Pirc = New System.Windows.Forms.Panel()
        Me.TextRs2Seek = New System.Windows.Forms.TextBox()
        Me.LabelRs2Seek = New System.Windows.Forms.Label()
        Me.BtnRs2Down = New System.Windows.Forms.Button()
        Me.BtnRs2Up = New System.Windows.Forms.Button()
        Me.DGd2 = New System.Windows.Forms.DataGridView()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Rs5Text10 = New System.Windows.Forms.TextBox()
        Me.LblPiExp2 = New System.Windows.Forms.Label()
        Me.LblPiExp1 = New System.Windows.Forms.Label()
        Me.LblPiExp0 = New System.Windows.Forms.Label()
        Me.Btnparts = New System.Windows.Forms.Button()
        Me.PanelRs1Pk = New System.Windows.Forms.Panel()
        Me.LblPkExp6 = New System.Windows.Forms.Label()
        Me.LblPkExp4 = New System.Windows.Forms.Label()
        Me.LblPkExp3 = New System.Windows.Forms.Label()
        Me.LblPkExp2 = New System.Windows.Forms.Label()
        Me.LblPkExp1 = New System.Windows.Forms.Label()
        Me.LblPkExp0 = New System.Windows.Forms.Label()
        Me.LblPkStatu = New System.Windows.Forms.Label()
        Me.BtnCfmDo = New System.Windows.Forms.Button()
        Me.BtnRtnToChoPi = New System.Windows.Forms.Button()
        Me.BtnPkAmd = New System.Windows.Forms.Button()
        Me.FrameItemType = New System.Windows.Forms.GroupBox()
        Me.OptItem8 = New System.Windows.Forms.RadioButton()
        Me.OptItem7 = New System.Windows.Forms.RadioButton()
        Me.OptItem6 = New System.Windows.Forms.RadioButton()
        Me.OptItem5 = New System.Windows.Forms.RadioButton()
        Me.OptItem4 = New System.Windows.Forms.RadioButton()
        Me.OptItem3 = New System.Windows.Forms.RadioButton()
        Me.OptItem2 = New System.Windows.Forms.RadioButton()
        Me.OptItem1 = New System.Windows.Forms.RadioButton()
        Me.OptItem0 = New System.Windows.Forms.RadioButton()
        Me.BtnChRs1Size = New System.Windows.Forms.Button()
        Me.LabelNwGw = New System.Windows.Forms.Label()
        Me.BtnExcel = New System.Windows.Forms.Button()
        Me.BtnPrt = New System.Windows.Forms.Button()
        Me.BtnInsert = New System.Windows.Forms.Button()
        Me.BtnPkDel = New System.Windows.Forms.Button()
        Me.BtnPkAdd = New System.Windows.Forms.Button()
        Me.TextRs1Seek = New System.Windows.Forms.TextBox()
        Me.LabelRs1Seek = New System.Windows.Forms.Label()
        Me.DGd1 = New System.Windows.Forms.DataGridView()
        Me.BtnRs1Down = New System.Windows.Forms.Button()
        Me.BtnRs1Up = New System.Windows.Forms.Button()
        Me.LblPiExp3 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.BtnVideo1 = New System.Windows.Forms.Button()
        Me.OptRest2 = New System.Windows.Forms.RadioButton()
        Me.OptRest1 = New System.Windows.Forms.RadioButton()
        Me.Rs5Text16 = New System.Windows.Forms.TextBox()
        Me.Rs5Text15 = New System.Windows.Forms.TextBox()
        Me.LabelBth = New System.Windows.Forms.Label()
        Me.Rs5Text14 = New System.Windows.Forms.TextBox()
        Me.Rs5Text13 = New System.Windows.Forms.TextBox()
        Me.Rs5Text12 = New System.Windows.Forms.TextBox()
        Me.Rs5Text11 = New System.Windows.Forms.TextBox()
        Me.Rs5Label12 = New System.Windows.Forms.Label()
        Me.Rs5Label11 = New System.Windows.Forms.Label()
        Me.LblPiExp4 = New System.Windows.Forms.Label()
        Me.Btnmtom = New System.Windows.Forms.Button()
        Me.BtnUnDo = New System.Windows.Forms.Button()
        Me.BtnDoToPk = New System.Windows.Forms.Button()
        Me.TextPkTL = New System.Windows.Forms.TextBox()
        Me.LabelPkTL = New System.Windows.Forms.Label()
        Me.FrameRest = New System.Windows.Forms.GroupBox()
        Me.LabelRs5NoStd = New System.Windows.Forms.Label()
        Me.LabelProcessPi = New System.Windows.Forms.Label()
        Me.BtnChRs5Size = New System.Windows.Forms.Button()
        Me.LabelRs5Seek = New System.Windows.Forms.Label()
        Me.BtnRs5Up = New System.Windows.Forms.Button()
        Me.TextRs5Seek = New System.Windows.Forms.TextBox()
        Me.GpBoxInputType = New System.Windows.Forms.GroupBox()
        Me.RdBtonInput2 = New System.Windows.Forms.RadioButton()
        Me.RdBtnInput1 = New System.Windows.Forms.RadioButton()
        Me.RdBtnInput0 = New System.Windows.Forms.RadioButton()
        Me.Text210 = New System.Windows.Forms.TextBox()
        Me.Text29 = New System.Windows.Forms.TextBox()
        Me.Text28 = New System.Windows.Forms.TextBox()
        Me.Rs5Label16 = New System.Windows.Forms.Label()
        Me.Rs5Label15 = New System.Windows.Forms.Label()
        Me.Rs5Label14 = New System.Windows.Forms.Label()
        Me.Rs5Label13 = New System.Windows.Forms.Label()
        Me.Rs5Label10 = New System.Windows.Forms.Label()
        Me.BtnMerge = New System.Windows.Forms.Button()
        Me.Btn2to1 = New System.Windows.Forms.Button()
        Me.BtnRs5Down = New System.Windows.Forms.Button()
        Me.BtnToPkg = New System.Windows.Forms.Button()
        Me.CmdItmCsRec = New System.Windows.Forms.Button()
        Me.Label210 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Text27 = New System.Windows.Forms.TextBox()
        Me.Text26 = New System.Windows.Forms.TextBox()
        Me.Text25 = New System.Windows.Forms.TextBox()
        Me.Text24 = New System.Windows.Forms.TextBox()
        Me.Text23 = New System.Windows.Forms.TextBox()
        Me.Text22 = New System.Windows.Forms.TextBox()
        Me.Text21 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnChAll = New System.Windows.Forms.Button()
        Me.LabelNowPi = New System.Windows.Forms.Label()
        Me.ChosePkBth = New System.Windows.Forms.NumericUpDown()
        Me.BtnMainPi = New System.Windows.Forms.Button()
        Me.PanelRs5Pi = New System.Windows.Forms.Panel()
        Me.BtnItem = New System.Windows.Forms.Button()
        Me.BtnFcty = New System.Windows.Forms.Button()
        Me.DGd5 = New System.Windows.Forms.DataGridView()
        Me.PanelText2 = New System.Windows.Forms.Panel()
        Me.Text214 = New System.Windows.Forms.TextBox()
        Me.Text213 = New System.Windows.Forms.TextBox()
        Me.Text212 = New System.Windows.Forms.TextBox()
        Me.Text211 = New System.Windows.Forms.TextBox()
        Me.Label214 = New System.Windows.Forms.Label()
        Me.Label213 = New System.Windows.Forms.Label()
        Me.Label212 = New System.Windows.Forms.Label()
        Me.Label211 = New System.Windows.Forms.Label()
        Me.Text20 = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.BtnPkgExp = New System.Windows.Forms.Button()
        Me.TxtExplain8 = New System.Windows.Forms.TextBox()
        Me.TxtNbr0 = New System.Windows.Forms.TextBox()
        Me.LblExplain1 = New System.Windows.Forms.Label()
        Me.TxtExplain21 = New System.Windows.Forms.TextBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.TxtExplain20 = New System.Windows.Forms.TextBox()
        Me.TxtExplain19 = New System.Windows.Forms.TextBox()
        Me.TxtExplain18 = New System.Windows.Forms.TextBox()
        Me.TxtExplain17 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.TxtExplain7 = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.TxtExplain16 = New System.Windows.Forms.TextBox()
        Me.TxtExplain9 = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.TxtExplain10 = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.TxtExplain12 = New System.Windows.Forms.TextBox()
        Me.TxtExplain11 = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Text1147 = New System.Windows.Forms.TextBox()
        Me.Text126 = New System.Windows.Forms.TextBox()
        Me.TxtExplain14 = New System.Windows.Forms.TextBox()
        Me.TxtExplain13 = New System.Windows.Forms.TextBox()
        Me.Text176 = New System.Windows.Forms.TextBox()
        Me.Text175 = New System.Windows.Forms.TextBox()
        Me.Text174 = New System.Windows.Forms.TextBox()
        Me.TxtExplain15 = New System.Windows.Forms.TextBox()
        Me.Text173 = New System.Windows.Forms.TextBox()
        Me.BtnExp6 = New System.Windows.Forms.Button()
        Me.BtnExp4 = New System.Windows.Forms.Button()
        Me.Text172 = New System.Windows.Forms.TextBox()
        Me.Text171 = New System.Windows.Forms.TextBox()
        Me.Text170 = New System.Windows.Forms.TextBox()
        Me.Text169 = New System.Windows.Forms.TextBox()
        Me.Text168 = New System.Windows.Forms.TextBox()
        Me.Text167 = New System.Windows.Forms.TextBox()
        Me.LblExplain7 = New System.Windows.Forms.Label()
        Me.LblExplain6 = New System.Windows.Forms.Label()
        Me.LblExplain5 = New System.Windows.Forms.Label()
        Me.LblExplain4 = New System.Windows.Forms.Label()
        Me.LblExplain3 = New System.Windows.Forms.Label()
        Me.LblExplain2 = New System.Windows.Forms.Label()
        Me.BtnExp7 = New System.Windows.Forms.Button()
        Me.BtnExp5 = New System.Windows.Forms.Button()
        Me.Text166 = New System.Windows.Forms.TextBox()
        Me.Text165 = New System.Windows.Forms.TextBox()
        Me.Text163 = New System.Windows.Forms.TextBox()
        Me.Text162 = New System.Windows.Forms.TextBox()
        Me.Text161 = New System.Windows.Forms.TextBox()
        Me.LblExplain16 = New System.Windows.Forms.Label()
        Me.Text164 = New System.Windows.Forms.TextBox()
        Me.Text160 = New System.Windows.Forms.TextBox()
        Me.Text154 = New System.Windows.Forms.TextBox()
        Me.Text153 = New System.Windows.Forms.TextBox()
        Me.Text152 = New System.Windows.Forms.TextBox()
        Me.LblExplain19 = New System.Windows.Forms.Label()
        Me.Text159 = New System.Windows.Forms.TextBox()
        Me.Text158 = New System.Windows.Forms.TextBox()
        Me.Text157 = New System.Windows.Forms.TextBox()
        Me.Text156 = New System.Windows.Forms.TextBox()
        Me.LblExplain20 = New System.Windows.Forms.Label()
        Me.PanelExplain = New System.Windows.Forms.Panel()
        Me.LblExplain18 = New System.Windows.Forms.Label()
        Me.LblExplain17 = New System.Windows.Forms.Label()
        Me.LblExplain15 = New System.Windows.Forms.Label()
        Me.LblExplain14 = New System.Windows.Forms.Label()
        Me.LblExplain13 = New System.Windows.Forms.Label()
        Me.LblExplain12 = New System.Windows.Forms.Label()
        Me.LblExplain11 = New System.Windows.Forms.Label()
        Me.LblExplain10 = New System.Windows.Forms.Label()
        Me.LblExplain9 = New System.Windows.Forms.Label()
        Me.LblExplain8 = New System.Windows.Forms.Label()
        Me.BtnExp3 = New System.Windows.Forms.Button()
        Me.BtnExp2 = New System.Windows.Forms.Button()
        Me.BtnExp1 = New System.Windows.Forms.Button()
        Me.BtnExp0 = New System.Windows.Forms.Button()
        Me.TxtExplain6 = New System.Windows.Forms.TextBox()
        Me.TxtExplain5 = New System.Windows.Forms.TextBox()
        Me.TxtExplain4 = New System.Windows.Forms.TextBox()
        Me.TxtExplain3 = New System.Windows.Forms.TextBox()
        Me.TxtExplain2 = New System.Windows.Forms.TextBox()
        Me.TxtExplain1 = New System.Windows.Forms.TextBox()
        Me.TxtExplain0 = New System.Windows.Forms.TextBox()
        Me.LblExplain0 = New System.Windows.Forms.Label()
        Me.Text155 = New System.Windows.Forms.TextBox()
        Me.Text151 = New System.Windows.Forms.TextBox()
        Me.Text150 = New System.Windows.Forms.TextBox()
        Me.Text149 = New System.Windows.Forms.TextBox()
        Me.Text148 = New System.Windows.Forms.TextBox()
        Me.Text147 = New System.Windows.Forms.TextBox()
        Me.Text146 = New System.Windows.Forms.TextBox()
        Me.Text145 = New System.Windows.Forms.TextBox()
        Me.Text144 = New System.Windows.Forms.TextBox()
        Me.Text143 = New System.Windows.Forms.TextBox()
        Me.Text142 = New System.Windows.Forms.TextBox()
        Me.Text141 = New System.Windows.Forms.TextBox()
        Me.Text140 = New System.Windows.Forms.TextBox()
        Me.Text139 = New System.Windows.Forms.TextBox()
        Me.Text138 = New System.Windows.Forms.TextBox()
        Me.Text137 = New System.Windows.Forms.TextBox()
        Me.Text136 = New System.Windows.Forms.TextBox()
        Me.Text135 = New System.Windows.Forms.TextBox()
        Me.Text134 = New System.Windows.Forms.TextBox()
        Me.Text133 = New System.Windows.Forms.TextBox()
        Me.Text132 = New System.Windows.Forms.TextBox()
        Me.Text131 = New System.Windows.Forms.TextBox()
        Me.Text130 = New System.Windows.Forms.TextBox()
        Me.Text129 = New System.Windows.Forms.TextBox()
        Me.Text128 = New System.Windows.Forms.TextBox()
        Me.Text125 = New System.Windows.Forms.TextBox()
        Me.Text127 = New System.Windows.Forms.TextBox()
        Me.Text124 = New System.Windows.Forms.TextBox()
        Me.Text123 = New System.Windows.Forms.TextBox()
        Me.Text122 = New System.Windows.Forms.TextBox()
        Me.Text121 = New System.Windows.Forms.TextBox()
        Me.Text120 = New System.Windows.Forms.TextBox()
        Me.Text119 = New System.Windows.Forms.TextBox()
        Me.Text118 = New System.Windows.Forms.TextBox()
        Me.Text117 = New System.Windows.Forms.TextBox()
        Me.Text116 = New System.Windows.Forms.TextBox()
        Me.Text115 = New System.Windows.Forms.TextBox()
        Me.Text114 = New System.Windows.Forms.TextBox()
        Me.Text113 = New System.Windows.Forms.TextBox()
        Me.Text112 = New System.Windows.Forms.TextBox()
        Me.Text111 = New System.Windows.Forms.TextBox()
        Me.Text110 = New System.Windows.Forms.TextBox()
        Me.Text19 = New System.Windows.Forms.TextBox()
        Me.Text18 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Text17 = New System.Windows.Forms.TextBox()
        Me.Text16 = New System.Windows.Forms.TextBox()
        Me.PanelText1 = New System.Windows.Forms.Panel()
        Me.Text15 = New System.Windows.Forms.TextBox()
        Me.Text14 = New System.Windows.Forms.TextBox()
        Me.Text13 = New System.Windows.Forms.TextBox()
        Me.Text12 = New System.Windows.Forms.TextBox()
        Me.Text11 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Text10 = New System.Windows.Forms.TextBox()
        Me.FramePkgNo.SuspendLayout()
        Me.PanelRs2Pirc.SuspendLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRs1Pk.SuspendLayout()
        Me.FrameItemType.SuspendLayout()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrameRest.SuspendLayout()
        Me.GpBoxInputType.SuspendLayout()
        CType(Me.ChosePkBth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRs5Pi.SuspendLayout()
        CType(Me.DGd5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelText2.SuspendLayout()
        Me.PanelExplain.SuspendLayout()
        Me.PanelText1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelNowPk
        '
        Me.LabelNowPk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelNowPk.Location = New System.Drawing.Point(176, 304)
        Me.LabelNowPk.Name = "LabelNowPk"
        Me.LabelNowPk.Size = New System.Drawing.Size(80, 23)
        Me.LabelNowPk.TabIndex = 15844
        Me.LabelNowPk.Text = "LabelNowPk"
        Me.LabelNowPk.Visible = False
        '
        'LblPkExp5
        '
        Me.LblPkExp5.AutoSize = True
        Me.LblPkExp5.Location = New System.Drawing.Point(302, 119)
        Me.LblPkExp5.Name = "LblPkExp5"
        Me.LblPkExp5.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp5.TabIndex = 15758
        Me.LblPkExp5.Text = "Label1"
        Me.LblPkExp5.Visible = False
        '
        'LabelRs2Exp
        '
        Me.LabelRs2Exp.AutoSize = True
        Me.LabelRs2Exp.Location = New System.Drawing.Point(90, 65)
        Me.LabelRs2Exp.Name = "LabelRs2Exp"
        Me.LabelRs2Exp.Size = New System.Drawing.Size(68, 12)
        Me.LabelRs2Exp.TabIndex = 5
        Me.LabelRs2Exp.Text = "LabelRs2Exp"
        Me.LabelRs2Exp.Visible = False
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'BtnShowPk
        '
        Me.BtnShowPk.Location = New System.Drawing.Point(108, 330)
        Me.BtnShowPk.Name = "BtnShowPk"
        Me.BtnShowPk.Size = New System.Drawing.Size(75, 23)
        Me.BtnShowPk.TabIndex = 15846
        Me.BtnShowPk.Text = "BtnShowPk"
        Me.BtnShowPk.UseVisualStyleBackColor = True
        '
        'BtnShowPi
        '
        Me.BtnShowPi.Location = New System.Drawing.Point(98, 308)
        Me.BtnShowPi.Name = "BtnShowPi"
        Me.BtnShowPi.Size = New System.Drawing.Size(75, 23)
        Me.BtnShowPi.TabIndex = 15845
        Me.BtnShowPi.Text = "BtnShowPi"
        Me.BtnShowPi.UseVisualStyleBackColor = True
        '
        'LblPiExp5
        '
        Me.LblPiExp5.AutoSize = True
        Me.LblPiExp5.Location = New System.Drawing.Point(176, 158)
        Me.LblPiExp5.Name = "LblPiExp5"
        Me.LblPiExp5.Size = New System.Drawing.Size(37, 12)
        Me.LblPiExp5.TabIndex = 28
        Me.LblPiExp5.Text = "Label1"
        Me.LblPiExp5.Visible = False
        '
        'FramePkgNo
        '
        Me.FramePkgNo.Controls.Add(Me.OptPkNo2)
        Me.FramePkgNo.Controls.Add(Me.OptPkNo1)
        Me.FramePkgNo.Location = New System.Drawing.Point(14, 210)
        Me.FramePkgNo.Name = "FramePkgNo"
        Me.FramePkgNo.Size = New System.Drawing.Size(100, 80)
        Me.FramePkgNo.TabIndex = 12
        Me.FramePkgNo.TabStop = False
        Me.FramePkgNo.Text = "FramePkgNo"
        '
        'OptPkNo2
        '
        Me.OptPkNo2.AutoSize = True
        Me.OptPkNo2.Location = New System.Drawing.Point(5, 40)
        Me.OptPkNo2.Name = "OptPkNo2"
        Me.OptPkNo2.Size = New System.Drawing.Size(89, 16)
        Me.OptPkNo2.TabIndex = 1
        Me.OptPkNo2.TabStop = True
        Me.OptPkNo2.Text = "RadioButton1"
        Me.OptPkNo2.UseVisualStyleBackColor = True
        '
        'OptPkNo1
        '
        Me.OptPkNo1.AutoSize = True
        Me.OptPkNo1.Location = New System.Drawing.Point(3, 18)
        Me.OptPkNo1.Name = "OptPkNo1"
        Me.OptPkNo1.Size = New System.Drawing.Size(72, 16)
        Me.OptPkNo1.TabIndex = 0
        Me.OptPkNo1.TabStop = True
        Me.OptPkNo1.Text = "OptPkNo1"
        Me.OptPkNo1.UseVisualStyleBackColor = True
        '
        'BtnChoOk
        '
        Me.BtnChoOk.Location = New System.Drawing.Point(236, 111)
        Me.BtnChoOk.Name = "BtnChoOk"
        Me.BtnChoOk.Size = New System.Drawing.Size(71, 21)
        Me.BtnChoOk.TabIndex = 26
        Me.BtnChoOk.Text = "BtnChoOk"
        Me.BtnChoOk.UseVisualStyleBackColor = True
        Me.BtnChoOk.Visible = False
        '
        'PanelRs2Pirc
        '
        Me.PanelRs2Pirc.Controls.Add(Me.LabelRs2Exp)
        Me.PanelRs2Pirc.Controls.Add(Me.TextRs2Seek)
        Me.PanelRs2Pirc.Controls.Add(Me.LabelRs2Seek)
        Me.PanelRs2Pirc.Controls.Add(Me.BtnRs2Down)
        Me.PanelRs2Pirc.Controls.Add(Me.BtnRs2Up)
        Me.PanelRs2Pirc.Controls.Add(Me.DGd2)
        Me.PanelRs2Pirc.Location = New System.Drawing.Point(24, 167)
        Me.PanelRs2Pirc.Name = "PanelRs2Pirc"
        Me.PanelRs2Pirc.Size = New System.Drawing.Size(212, 105)
        Me.PanelRs2Pirc.TabIndex = 15848
        '
        'TextRs2Seek
        '
        Me.TextRs2Seek.Location = New System.Drawing.Point(92, 32)
        Me.TextRs2Seek.Name = "TextRs2Seek"
        Me.TextRs2Seek.Size = New System.Drawing.Size(58, 22)
        Me.TextRs2Seek.TabIndex = 4
        Me.TextRs2Seek.Text = "TextRs2Seek"
        '
        'LabelRs2Seek
        '
        Me.LabelRs2Seek.AutoSize = True
        Me.LabelRs2Seek.Location = New System.Drawing.Point(90, 8)
        Me.LabelRs2Seek.Name = "LabelRs2Seek"
        Me.LabelRs2Seek.Size = New System.Drawing.Size(71, 12)
        Me.LabelRs2Seek.TabIndex = 3
        Me.LabelRs2Seek.Text = "LabelRs2Seek"
        '
        'BtnRs2Down
        '
        Me.BtnRs2Down.Location = New System.Drawing.Point(13, 32)
        Me.BtnRs2Down.Name = "BtnRs2Down"
        Me.BtnRs2Down.Size = New System.Drawing.Size(77, 28)
        Me.BtnRs2Down.TabIndex = 2
        Me.BtnRs2Down.Text = "BtnRs2Down"
        Me.BtnRs2Down.UseVisualStyleBackColor = True
        '
        'BtnRs2Up
        '
        Me.BtnRs2Up.Location = New System.Drawing.Point(10, 3)
        Me.BtnRs2Up.Name = "BtnRs2Up"
        Me.BtnRs2Up.Size = New System.Drawing.Size(68, 23)
        Me.BtnRs2Up.TabIndex = 1
        Me.BtnRs2Up.Text = "BtnRs2Up"
        Me.BtnRs2Up.UseVisualStyleBackColor = True
        '
        'DGd2
        '
        Me.DGd2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd2.Location = New System.Drawing.Point(156, 6)
        Me.DGd2.Name = "DGd2"
        Me.DGd2.RowTemplate.Height = 24
        Me.DGd2.Size = New System.Drawing.Size(44, 54)
        Me.DGd2.TabIndex = 0
        '
        'BtnEnd
        '
        Me.BtnEnd.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnEnd.Location = New System.Drawing.Point(183, 335)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(75, 23)
        Me.BtnEnd.TabIndex = 15847
        Me.BtnEnd.Text = "BtnEnd"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'Rs5Text10
        '
        Me.Rs5Text10.Location = New System.Drawing.Point(265, 195)
        Me.Rs5Text10.Name = "Rs5Text10"
        Me.Rs5Text10.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text10.TabIndex = 37
        Me.Rs5Text10.Text = "Rs5Text10"
        Me.Rs5Text10.Visible = False
        '
        'LblPiExp2
        '
        Me.LblPiExp2.AutoSize = True
        Me.LblPiExp2.Location = New System.Drawing.Point(152, 134)
        Me.LblPiExp2.Name = "LblPiExp2"
        Me.LblPiExp2.Size = New System.Drawing.Size(37, 12)
        Me.LblPiExp2.TabIndex = 24
        Me.LblPiExp2.Text = "Label1"
        Me.LblPiExp2.Visible = False
        '
        'LblPiExp1
        '
        Me.LblPiExp1.AutoSize = True
        Me.LblPiExp1.Location = New System.Drawing.Point(156, 142)
        Me.LblPiExp1.Name = "LblPiExp1"
        Me.LblPiExp1.Size = New System.Drawing.Size(37, 12)
        Me.LblPiExp1.TabIndex = 23
        Me.LblPiExp1.Text = "Label1"
        Me.LblPiExp1.Visible = False
        '
        'LblPiExp0
        '
        Me.LblPiExp0.AutoSize = True
        Me.LblPiExp0.Location = New System.Drawing.Point(162, 120)
        Me.LblPiExp0.Name = "LblPiExp0"
        Me.LblPiExp0.Size = New System.Drawing.Size(55, 12)
        Me.LblPiExp0.TabIndex = 22
        Me.LblPiExp0.Text = "LblPiExp0"
        Me.LblPiExp0.Visible = False
        '
        'Btnparts
        '
        Me.Btnparts.Location = New System.Drawing.Point(236, 83)
        Me.Btnparts.Name = "Btnparts"
        Me.Btnparts.Size = New System.Drawing.Size(71, 21)
        Me.Btnparts.TabIndex = 21
        Me.Btnparts.Text = "Btnparts"
        Me.Btnparts.UseVisualStyleBackColor = True
        Me.Btnparts.Visible = False
        '
        'PanelRs1Pk
        '
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp6)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp5)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp4)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp3)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp2)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp1)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp0)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkStatu)
        Me.PanelRs1Pk.Controls.Add(Me.BtnCfmDo)
        Me.PanelRs1Pk.Controls.Add(Me.BtnRtnToChoPi)
        Me.PanelRs1Pk.Controls.Add(Me.BtnPkAmd)
        Me.PanelRs1Pk.Controls.Add(Me.FrameItemType)
        Me.PanelRs1Pk.Controls.Add(Me.BtnChRs1Size)
        Me.PanelRs1Pk.Controls.Add(Me.LabelNwGw)
        Me.PanelRs1Pk.Controls.Add(Me.BtnExcel)
        Me.PanelRs1Pk.Controls.Add(Me.BtnPrt)
        Me.PanelRs1Pk.Controls.Add(Me.BtnInsert)
        Me.PanelRs1Pk.Controls.Add(Me.BtnPkDel)
        Me.PanelRs1Pk.Controls.Add(Me.BtnPkAdd)
        Me.PanelRs1Pk.Controls.Add(Me.TextRs1Seek)
        Me.PanelRs1Pk.Controls.Add(Me.LabelRs1Seek)
        Me.PanelRs1Pk.Controls.Add(Me.DGd1)
        Me.PanelRs1Pk.Controls.Add(Me.BtnRs1Down)
        Me.PanelRs1Pk.Controls.Add(Me.BtnRs1Up)
        Me.PanelRs1Pk.Location = New System.Drawing.Point(37, 6)
        Me.PanelRs1Pk.Name = "PanelRs1Pk"
        Me.PanelRs1Pk.Size = New System.Drawing.Size(337, 155)
        Me.PanelRs1Pk.TabIndex = 15849
        '
        'LblPkExp6
        '
        Me.LblPkExp6.AutoSize = True
        Me.LblPkExp6.Location = New System.Drawing.Point(310, 127)
        Me.LblPkExp6.Name = "LblPkExp6"
        Me.LblPkExp6.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp6.TabIndex = 15759
        Me.LblPkExp6.Text = "Label1"
        Me.LblPkExp6.Visible = False
        '
        'LblPkExp4
        '
        Me.LblPkExp4.AutoSize = True
        Me.LblPkExp4.Location = New System.Drawing.Point(294, 111)
        Me.LblPkExp4.Name = "LblPkExp4"
        Me.LblPkExp4.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp4.TabIndex = 15757
        Me.LblPkExp4.Text = "Label1"
        Me.LblPkExp4.Visible = False
        '
        'LblPkExp3
        '
        Me.LblPkExp3.AutoSize = True
        Me.LblPkExp3.Location = New System.Drawing.Point(286, 103)
        Me.LblPkExp3.Name = "LblPkExp3"
        Me.LblPkExp3.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp3.TabIndex = 15756
        Me.LblPkExp3.Text = "Label1"
        Me.LblPkExp3.Visible = False
        '
        'LblPkExp2
        '
        Me.LblPkExp2.AutoSize = True
        Me.LblPkExp2.Location = New System.Drawing.Point(278, 95)
        Me.LblPkExp2.Name = "LblPkExp2"
        Me.LblPkExp2.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp2.TabIndex = 15755
        Me.LblPkExp2.Text = "Label1"
        Me.LblPkExp2.Visible = False
        '
        'LblPkExp1
        '
        Me.LblPkExp1.AutoSize = True
        Me.LblPkExp1.Location = New System.Drawing.Point(270, 87)
        Me.LblPkExp1.Name = "LblPkExp1"
        Me.LblPkExp1.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp1.TabIndex = 15754
        Me.LblPkExp1.Text = "Label1"
        Me.LblPkExp1.Visible = False
        '
        'LblPkExp0
        '
        Me.LblPkExp0.AutoSize = True
        Me.LblPkExp0.Location = New System.Drawing.Point(249, 56)
        Me.LblPkExp0.Name = "LblPkExp0"
        Me.LblPkExp0.Size = New System.Drawing.Size(58, 12)
        Me.LblPkExp0.TabIndex = 15753
        Me.LblPkExp0.Text = "LblPkExp0"
        Me.LblPkExp0.Visible = False
        '
        'LblPkStatu
        '
        Me.LblPkStatu.AutoSize = True
        Me.LblPkStatu.Location = New System.Drawing.Point(114, 156)
        Me.LblPkStatu.Name = "LblPkStatu"
        Me.LblPkStatu.Size = New System.Drawing.Size(56, 12)
        Me.LblPkStatu.TabIndex = 15752
        Me.LblPkStatu.Text = "LblPkStatu"
        Me.LblPkStatu.Visible = False
        '
        'BtnCfmDo
        '
        Me.BtnCfmDo.Location = New System.Drawing.Point(337, 63)
        Me.BtnCfmDo.Name = "BtnCfmDo"
        Me.BtnCfmDo.Size = New System.Drawing.Size(64, 24)
        Me.BtnCfmDo.TabIndex = 15751
        Me.BtnCfmDo.Text = "BtnCfmDo"
        Me.BtnCfmDo.UseVisualStyleBackColor = True
        Me.BtnCfmDo.Visible = False
        '
        'BtnRtnToChoPi
        '
        Me.BtnRtnToChoPi.Location = New System.Drawing.Point(304, 38)
        Me.BtnRtnToChoPi.Name = "BtnRtnToChoPi"
        Me.BtnRtnToChoPi.Size = New System.Drawing.Size(81, 19)
        Me.BtnRtnToChoPi.TabIndex = 15750
        Me.BtnRtnToChoPi.Text = "BtnRtnToChoPi"
        Me.BtnRtnToChoPi.UseVisualStyleBackColor = True
        Me.BtnRtnToChoPi.Visible = False
        '
        'BtnPkAmd
        '
        Me.BtnPkAmd.Location = New System.Drawing.Point(91, 48)
        Me.BtnPkAmd.Name = "BtnPkAmd"
        Me.BtnPkAmd.Size = New System.Drawing.Size(61, 19)
        Me.BtnPkAmd.TabIndex = 15749
        Me.BtnPkAmd.Text = "BtnPkAmd"
        Me.BtnPkAmd.UseVisualStyleBackColor = True
        '
        'FrameItemType
        '
        Me.FrameItemType.Controls.Add(Me.OptItem8)
        Me.FrameItemType.Controls.Add(Me.OptItem7)
        Me.FrameItemType.Controls.Add(Me.OptItem6)
        Me.FrameItemType.Controls.Add(Me.OptItem5)
        Me.FrameItemType.Controls.Add(Me.OptItem4)
        Me.FrameItemType.Controls.Add(Me.OptItem3)
        Me.FrameItemType.Controls.Add(Me.OptItem2)
        Me.FrameItemType.Controls.Add(Me.OptItem1)
        Me.FrameItemType.Controls.Add(Me.OptItem0)
        Me.FrameItemType.Location = New System.Drawing.Point(350, 95)
        Me.FrameItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Name = "FrameItemType"
        Me.FrameItemType.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Size = New System.Drawing.Size(100, 50)
        Me.FrameItemType.TabIndex = 15748
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        Me.FrameItemType.Visible = False
        '
        'OptItem8
        '
        Me.OptItem8.AutoSize = True
        Me.OptItem8.Location = New System.Drawing.Point(6, 31)
        Me.OptItem8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem8.Name = "OptItem8"
        Me.OptItem8.Size = New System.Drawing.Size(89, 16)
        Me.OptItem8.TabIndex = 8
        Me.OptItem8.TabStop = True
        Me.OptItem8.Text = "RadioButton1"
        Me.OptItem8.UseVisualStyleBackColor = True
        Me.OptItem8.Visible = False
        '
        'OptItem7
        '
        Me.OptItem7.AutoSize = True
        Me.OptItem7.Location = New System.Drawing.Point(8, 33)
        Me.OptItem7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem7.Name = "OptItem7"
        Me.OptItem7.Size = New System.Drawing.Size(89, 16)
        Me.OptItem7.TabIndex = 7
        Me.OptItem7.TabStop = True
        Me.OptItem7.Text = "RadioButton1"
        Me.OptItem7.UseVisualStyleBackColor = True
        Me.OptItem7.Visible = False
        '
        'OptItem6
        '
        Me.OptItem6.AutoSize = True
        Me.OptItem6.Location = New System.Drawing.Point(7, 34)
        Me.OptItem6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem6.Name = "OptItem6"
        Me.OptItem6.Size = New System.Drawing.Size(89, 16)
        Me.OptItem6.TabIndex = 6
        Me.OptItem6.TabStop = True
        Me.OptItem6.Text = "RadioButton1"
        Me.OptItem6.UseVisualStyleBackColor = True
        Me.OptItem6.Visible = False
        '
        'OptItem5
        '
        Me.OptItem5.AutoSize = True
        Me.OptItem5.Location = New System.Drawing.Point(8, 34)
        Me.OptItem5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem5.Name = "OptItem5"
        Me.OptItem5.Size = New System.Drawing.Size(89, 16)
        Me.OptItem5.TabIndex = 5
        Me.OptItem5.TabStop = True
        Me.OptItem5.Text = "RadioButton1"
        Me.OptItem5.UseVisualStyleBackColor = True
        Me.OptItem5.Visible = False
        '
        'OptItem4
        '
        Me.OptItem4.AutoSize = True
        Me.OptItem4.Location = New System.Drawing.Point(7, 31)
        Me.OptItem4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem4.Name = "OptItem4"
        Me.OptItem4.Size = New System.Drawing.Size(89, 16)
        Me.OptItem4.TabIndex = 4
        Me.OptItem4.TabStop = True
        Me.OptItem4.Text = "RadioButton1"
        Me.OptItem4.UseVisualStyleBackColor = True
        Me.OptItem4.Visible = False
        '
        'OptItem3
        '
        Me.OptItem3.AutoSize = True
        Me.OptItem3.Location = New System.Drawing.Point(6, 36)
        Me.OptItem3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem3.Name = "OptItem3"
        Me.OptItem3.Size = New System.Drawing.Size(89, 16)
        Me.OptItem3.TabIndex = 3
        Me.OptItem3.TabStop = True
        Me.OptItem3.Text = "RadioButton1"
        Me.OptItem3.UseVisualStyleBackColor = True
        Me.OptItem3.Visible = False
        '
        'OptItem2
        '
        Me.OptItem2.AutoSize = True
        Me.OptItem2.Location = New System.Drawing.Point(5, 31)
        Me.OptItem2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem2.Name = "OptItem2"
        Me.OptItem2.Size = New System.Drawing.Size(89, 16)
        Me.OptItem2.TabIndex = 2
        Me.OptItem2.TabStop = True
        Me.OptItem2.Text = "RadioButton1"
        Me.OptItem2.UseVisualStyleBackColor = True
        Me.OptItem2.Visible = False
        '
        'OptItem1
        '
        Me.OptItem1.AutoSize = True
        Me.OptItem1.Location = New System.Drawing.Point(4, 30)
        Me.OptItem1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem1.Name = "OptItem1"
        Me.OptItem1.Size = New System.Drawing.Size(89, 16)
        Me.OptItem1.TabIndex = 1
        Me.OptItem1.TabStop = True
        Me.OptItem1.Text = "RadioButton1"
        Me.OptItem1.UseVisualStyleBackColor = True
        Me.OptItem1.Visible = False
        '
        'OptItem0
        '
        Me.OptItem0.AutoSize = True
        Me.OptItem0.Location = New System.Drawing.Point(10, 12)
        Me.OptItem0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem0.Name = "OptItem0"
        Me.OptItem0.Size = New System.Drawing.Size(67, 16)
        Me.OptItem0.TabIndex = 0
        Me.OptItem0.TabStop = True
        Me.OptItem0.Text = "OptItem0"
        Me.OptItem0.UseVisualStyleBackColor = True
        Me.OptItem0.Visible = False
        '
        'BtnChRs1Size
        '
        Me.BtnChRs1Size.Location = New System.Drawing.Point(444, 161)
        Me.BtnChRs1Size.Name = "BtnChRs1Size"
        Me.BtnChRs1Size.Size = New System.Drawing.Size(60, 19)
        Me.BtnChRs1Size.TabIndex = 15747
        Me.BtnChRs1Size.Text = "BtnChRs1Size"
        Me.BtnChRs1Size.UseVisualStyleBackColor = True
        '
        'LabelNwGw
        '
        Me.LabelNwGw.AutoSize = True
        Me.LabelNwGw.Location = New System.Drawing.Point(449, 187)
        Me.LabelNwGw.Name = "LabelNwGw"
        Me.LabelNwGw.Size = New System.Drawing.Size(63, 12)
        Me.LabelNwGw.TabIndex = 15746
        Me.LabelNwGw.Text = "LabelNwGw"
        '
        'BtnExcel
        '
        Me.BtnExcel.Location = New System.Drawing.Point(406, 61)
        Me.BtnExcel.Name = "BtnExcel"
        Me.BtnExcel.Size = New System.Drawing.Size(62, 23)
        Me.BtnExcel.TabIndex = 15745
        Me.BtnExcel.Text = "BtnExcel"
        Me.BtnExcel.UseVisualStyleBackColor = True
        '
        'BtnPrt
        '
        Me.BtnPrt.Location = New System.Drawing.Point(289, 15)
        Me.BtnPrt.Name = "BtnPrt"
        Me.BtnPrt.Size = New System.Drawing.Size(50, 23)
        Me.BtnPrt.TabIndex = 15744
        Me.BtnPrt.Text = "BtnPrt"
        Me.BtnPrt.UseVisualStyleBackColor = True
        '
        'BtnInsert
        '
        Me.BtnInsert.Location = New System.Drawing.Point(226, 28)
        Me.BtnInsert.Name = "BtnInsert"
        Me.BtnInsert.Size = New System.Drawing.Size(62, 23)
        Me.BtnInsert.TabIndex = 15743
        Me.BtnInsert.Text = "BtnInsert"
        Me.BtnInsert.UseVisualStyleBackColor = True
        '
        'BtnPkDel
        '
        Me.BtnPkDel.Location = New System.Drawing.Point(158, 30)
        Me.BtnPkDel.Name = "BtnPkDel"
        Me.BtnPkDel.Size = New System.Drawing.Size(62, 23)
        Me.BtnPkDel.TabIndex = 15742
        Me.BtnPkDel.Text = "BtnPkDel"
        Me.BtnPkDel.UseVisualStyleBackColor = True
        '
        'BtnPkAdd
        '
        Me.BtnPkAdd.Location = New System.Drawing.Point(65, 13)
        Me.BtnPkAdd.Name = "BtnPkAdd"
        Me.BtnPkAdd.Size = New System.Drawing.Size(62, 23)
        Me.BtnPkAdd.TabIndex = 15741
        Me.BtnPkAdd.Text = "BtnPkadd"
        Me.BtnPkAdd.UseVisualStyleBackColor = True
        '
        'TextRs1Seek
        '
        Me.TextRs1Seek.Location = New System.Drawing.Point(521, 171)
        Me.TextRs1Seek.Name = "TextRs1Seek"
        Me.TextRs1Seek.Size = New System.Drawing.Size(70, 22)
        Me.TextRs1Seek.TabIndex = 15740
        Me.TextRs1Seek.Text = "TextRs1Seek"
        '
        'LabelRs1Seek
        '
        Me.LabelRs1Seek.AutoSize = True
        Me.LabelRs1Seek.Location = New System.Drawing.Point(520, 156)
        Me.LabelRs1Seek.Name = "LabelRs1Seek"
        Me.LabelRs1Seek.Size = New System.Drawing.Size(71, 12)
        Me.LabelRs1Seek.TabIndex = 15739
        Me.LabelRs1Seek.Text = "LabelRs1Seek"
        '
        'DGd1
        '
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(477, 63)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(91, 61)
        Me.DGd1.TabIndex = 15738
        '
        'BtnRs1Down
        '
        Me.BtnRs1Down.Location = New System.Drawing.Point(519, 131)
        Me.BtnRs1Down.Name = "BtnRs1Down"
        Me.BtnRs1Down.Size = New System.Drawing.Size(69, 19)
        Me.BtnRs1Down.TabIndex = 15737
        Me.BtnRs1Down.Text = "BtnRs1Down1"
        Me.BtnRs1Down.UseVisualStyleBackColor = True
        '
        'BtnRs1Up
        '
        Me.BtnRs1Up.Location = New System.Drawing.Point(444, 135)
        Me.BtnRs1Up.Name = "BtnRs1Up"
        Me.BtnRs1Up.Size = New System.Drawing.Size(69, 19)
        Me.BtnRs1Up.TabIndex = 15736
        Me.BtnRs1Up.Text = "BtnRs1Up"
        Me.BtnRs1Up.UseVisualStyleBackColor = True
        '
        'LblPiExp3
        '
        Me.LblPiExp3.AutoSize = True
        Me.LblPiExp3.Location = New System.Drawing.Point(160, 142)
        Me.LblPiExp3.Name = "LblPiExp3"
        Me.LblPiExp3.Size = New System.Drawing.Size(37, 12)
        Me.LblPiExp3.TabIndex = 25
        Me.LblPiExp3.Text = "Label1"
        Me.LblPiExp3.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(41, 44)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(43, 12)
        Me.Label21.TabIndex = 15830
        Me.Label21.Text = "Label21"
        Me.Label21.Visible = False
        '
        'BtnVideo1
        '
        Me.BtnVideo1.Location = New System.Drawing.Point(261, 205)
        Me.BtnVideo1.Name = "BtnVideo1"
        Me.BtnVideo1.Size = New System.Drawing.Size(60, 30)
        Me.BtnVideo1.TabIndex = 15852
        Me.BtnVideo1.Text = "BtnVideo1"
        Me.BtnVideo1.UseVisualStyleBackColor = True
        Me.BtnVideo1.Visible = False
        '
        'OptRest2
        '
        Me.OptRest2.AutoSize = True
        Me.OptRest2.Location = New System.Drawing.Point(0, 58)
        Me.OptRest2.Name = "OptRest2"
        Me.OptRest2.Size = New System.Drawing.Size(89, 16)
        Me.OptRest2.TabIndex = 1
        Me.OptRest2.TabStop = True
        Me.OptRest2.Text = "RadioButton1"
        Me.OptRest2.UseVisualStyleBackColor = True
        '
        'OptRest1
        '
        Me.OptRest1.AutoSize = True
        Me.OptRest1.Location = New System.Drawing.Point(8, 22)
        Me.OptRest1.Name = "OptRest1"
        Me.OptRest1.Size = New System.Drawing.Size(66, 16)
        Me.OptRest1.TabIndex = 0
        Me.OptRest1.TabStop = True
        Me.OptRest1.Text = "OptRest1"
        Me.OptRest1.UseVisualStyleBackColor = True
        '
        'Rs5Text16
        '
        Me.Rs5Text16.Location = New System.Drawing.Point(187, 187)
        Me.Rs5Text16.Name = "Rs5Text16"
        Me.Rs5Text16.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text16.TabIndex = 43
        Me.Rs5Text16.Text = "TextBox1"
        Me.Rs5Text16.Visible = False
        '
        'Rs5Text15
        '
        Me.Rs5Text15.Location = New System.Drawing.Point(179, 179)
        Me.Rs5Text15.Name = "Rs5Text15"
        Me.Rs5Text15.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text15.TabIndex = 42
        Me.Rs5Text15.Text = "TextBox1"
        Me.Rs5Text15.Visible = False
        '
        'LabelBth
        '
        Me.LabelBth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelBth.Location = New System.Drawing.Point(261, 279)
        Me.LabelBth.Name = "LabelBth"
        Me.LabelBth.Size = New System.Drawing.Size(48, 23)
        Me.LabelBth.TabIndex = 15842
        Me.LabelBth.Text = "LabelBth"
        Me.LabelBth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelBth.Visible = False
        '
        'Rs5Text14
        '
        Me.Rs5Text14.Location = New System.Drawing.Point(171, 171)
        Me.Rs5Text14.Name = "Rs5Text14"
        Me.Rs5Text14.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text14.TabIndex = 41
        Me.Rs5Text14.Text = "TextBox1"
        Me.Rs5Text14.Visible = False
        '
        'Rs5Text13
        '
        Me.Rs5Text13.Location = New System.Drawing.Point(163, 163)
        Me.Rs5Text13.Name = "Rs5Text13"
        Me.Rs5Text13.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text13.TabIndex = 40
        Me.Rs5Text13.Text = "TextBox1"
        Me.Rs5Text13.Visible = False
        '
        'Rs5Text12
        '
        Me.Rs5Text12.Location = New System.Drawing.Point(155, 155)
        Me.Rs5Text12.Name = "Rs5Text12"
        Me.Rs5Text12.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text12.TabIndex = 39
        Me.Rs5Text12.Text = "TextBox1"
        Me.Rs5Text12.Visible = False
        '
        'Rs5Text11
        '
        Me.Rs5Text11.Location = New System.Drawing.Point(147, 147)
        Me.Rs5Text11.Name = "Rs5Text11"
        Me.Rs5Text11.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text11.TabIndex = 38
        Me.Rs5Text11.Text = "TextBox1"
        Me.Rs5Text11.Visible = False
        '
        'Rs5Label12
        '
        Me.Rs5Label12.AutoSize = True
        Me.Rs5Label12.Location = New System.Drawing.Point(169, 160)
        Me.Rs5Label12.Name = "Rs5Label12"
        Me.Rs5Label12.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label12.TabIndex = 32
        Me.Rs5Label12.Text = "Label1"
        '
        'Rs5Label11
        '
        Me.Rs5Label11.AutoSize = True
        Me.Rs5Label11.Location = New System.Drawing.Point(161, 152)
        Me.Rs5Label11.Name = "Rs5Label11"
        Me.Rs5Label11.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label11.TabIndex = 31
        Me.Rs5Label11.Text = "Label1"
        '
        'LblPiExp4
        '
        Me.LblPiExp4.AutoSize = True
        Me.LblPiExp4.Location = New System.Drawing.Point(168, 150)
        Me.LblPiExp4.Name = "LblPiExp4"
        Me.LblPiExp4.Size = New System.Drawing.Size(37, 12)
        Me.LblPiExp4.TabIndex = 27
        Me.LblPiExp4.Text = "Label1"
        Me.LblPiExp4.Visible = False
        '
        'Btnmtom
        '
        Me.Btnmtom.Location = New System.Drawing.Point(162, 82)
        Me.Btnmtom.Name = "Btnmtom"
        Me.Btnmtom.Size = New System.Drawing.Size(71, 21)
        Me.Btnmtom.TabIndex = 20
        Me.Btnmtom.Text = "Btnmtom"
        Me.Btnmtom.UseVisualStyleBackColor = True
        Me.Btnmtom.Visible = False
        '
        'BtnUnDo
        '
        Me.BtnUnDo.Location = New System.Drawing.Point(77, 292)
        Me.BtnUnDo.Name = "BtnUnDo"
        Me.BtnUnDo.Size = New System.Drawing.Size(79, 25)
        Me.BtnUnDo.TabIndex = 17
        Me.BtnUnDo.Text = "BtnUnDo"
        Me.BtnUnDo.UseVisualStyleBackColor = True
        '
        'BtnDoToPk
        '
        Me.BtnDoToPk.Location = New System.Drawing.Point(120, 228)
        Me.BtnDoToPk.Name = "BtnDoToPk"
        Me.BtnDoToPk.Size = New System.Drawing.Size(60, 21)
        Me.BtnDoToPk.TabIndex = 16
        Me.BtnDoToPk.Text = "BtnDoToPk"
        Me.BtnDoToPk.UseVisualStyleBackColor = True
        '
        'TextPkTL
        '
        Me.TextPkTL.Location = New System.Drawing.Point(86, 342)
        Me.TextPkTL.Name = "TextPkTL"
        Me.TextPkTL.Size = New System.Drawing.Size(63, 22)
        Me.TextPkTL.TabIndex = 15
        Me.TextPkTL.Text = "TextPkTL"
        '
        'LabelPkTL
        '
        Me.LabelPkTL.AutoSize = True
        Me.LabelPkTL.Location = New System.Drawing.Point(20, 348)
        Me.LabelPkTL.Name = "LabelPkTL"
        Me.LabelPkTL.Size = New System.Drawing.Size(57, 12)
        Me.LabelPkTL.TabIndex = 14
        Me.LabelPkTL.Text = "LabelPkTL"
        '
        'FrameRest
        '
        Me.FrameRest.Controls.Add(Me.OptRest2)
        Me.FrameRest.Controls.Add(Me.OptRest1)
        Me.FrameRest.Location = New System.Drawing.Point(177, 250)
        Me.FrameRest.Name = "FrameRest"
        Me.FrameRest.Size = New System.Drawing.Size(88, 80)
        Me.FrameRest.TabIndex = 13
        Me.FrameRest.TabStop = False
        Me.FrameRest.Text = "FrameRest"
        '
        'LabelRs5NoStd
        '
        Me.LabelRs5NoStd.AutoSize = True
        Me.LabelRs5NoStd.Location = New System.Drawing.Point(83, 177)
        Me.LabelRs5NoStd.Name = "LabelRs5NoStd"
        Me.LabelRs5NoStd.Size = New System.Drawing.Size(78, 12)
        Me.LabelRs5NoStd.TabIndex = 11
        Me.LabelRs5NoStd.Text = "LabelRs5NoStd"
        '
        'LabelProcessPi
        '
        Me.LabelProcessPi.AutoSize = True
        Me.LabelProcessPi.Location = New System.Drawing.Point(3, 178)
        Me.LabelProcessPi.Name = "LabelProcessPi"
        Me.LabelProcessPi.Size = New System.Drawing.Size(74, 12)
        Me.LabelProcessPi.TabIndex = 10
        Me.LabelProcessPi.Text = "LabelProcessPi"
        '
        'BtnChRs5Size
        '
        Me.BtnChRs5Size.Location = New System.Drawing.Point(17, 84)
        Me.BtnChRs5Size.Name = "BtnChRs5Size"
        Me.BtnChRs5Size.Size = New System.Drawing.Size(60, 19)
        Me.BtnChRs5Size.TabIndex = 9
        Me.BtnChRs5Size.Text = "BtnChRs5Size"
        Me.BtnChRs5Size.UseVisualStyleBackColor = True
        '
        'LabelRs5Seek
        '
        Me.LabelRs5Seek.AutoSize = True
        Me.LabelRs5Seek.Location = New System.Drawing.Point(156, 51)
        Me.LabelRs5Seek.Name = "LabelRs5Seek"
        Me.LabelRs5Seek.Size = New System.Drawing.Size(71, 12)
        Me.LabelRs5Seek.TabIndex = 7
        Me.LabelRs5Seek.Text = "LabelRs5Seek"
        '
        'BtnRs5Up
        '
        Me.BtnRs5Up.Location = New System.Drawing.Point(14, 51)
        Me.BtnRs5Up.Name = "BtnRs5Up"
        Me.BtnRs5Up.Size = New System.Drawing.Size(64, 22)
        Me.BtnRs5Up.TabIndex = 5
        Me.BtnRs5Up.Text = "BtnRs5Up"
        Me.BtnRs5Up.UseVisualStyleBackColor = True
        '
        'TextRs5Seek
        '
        Me.TextRs5Seek.Location = New System.Drawing.Point(227, 44)
        Me.TextRs5Seek.Name = "TextRs5Seek"
        Me.TextRs5Seek.Size = New System.Drawing.Size(66, 22)
        Me.TextRs5Seek.TabIndex = 8
        Me.TextRs5Seek.Text = "TextRs5Seek"
        '
        'GpBoxInputType
        '
        Me.GpBoxInputType.Controls.Add(Me.RdBtonInput2)
        Me.GpBoxInputType.Controls.Add(Me.RdBtnInput1)
        Me.GpBoxInputType.Controls.Add(Me.RdBtnInput0)
        Me.GpBoxInputType.Location = New System.Drawing.Point(191, 16)
        Me.GpBoxInputType.Name = "GpBoxInputType"
        Me.GpBoxInputType.Size = New System.Drawing.Size(100, 68)
        Me.GpBoxInputType.TabIndex = 15850
        Me.GpBoxInputType.TabStop = False
        Me.GpBoxInputType.Text = "GroupBox1"
        Me.GpBoxInputType.Visible = False
        '
        'RdBtonInput2
        '
        Me.RdBtonInput2.AutoSize = True
        Me.RdBtonInput2.Location = New System.Drawing.Point(5, 48)
        Me.RdBtonInput2.Name = "RdBtonInput2"
        Me.RdBtonInput2.Size = New System.Drawing.Size(89, 16)
        Me.RdBtonInput2.TabIndex = 2
        Me.RdBtonInput2.TabStop = True
        Me.RdBtonInput2.Text = "RadioButton1"
        Me.RdBtonInput2.UseVisualStyleBackColor = True
        Me.RdBtonInput2.Visible = False
        '
        'RdBtnInput1
        '
        Me.RdBtnInput1.AutoSize = True
        Me.RdBtnInput1.Location = New System.Drawing.Point(5, 45)
        Me.RdBtnInput1.Name = "RdBtnInput1"
        Me.RdBtnInput1.Size = New System.Drawing.Size(89, 16)
        Me.RdBtnInput1.TabIndex = 1
        Me.RdBtnInput1.TabStop = True
        Me.RdBtnInput1.Text = "RadioButton1"
        Me.RdBtnInput1.UseVisualStyleBackColor = True
        Me.RdBtnInput1.Visible = False
        '
        'RdBtnInput0
        '
        Me.RdBtnInput0.AutoSize = True
        Me.RdBtnInput0.Checked = True
        Me.RdBtnInput0.Location = New System.Drawing.Point(14, 28)
        Me.RdBtnInput0.Name = "RdBtnInput0"
        Me.RdBtnInput0.Size = New System.Drawing.Size(88, 16)
        Me.RdBtnInput0.TabIndex = 0
        Me.RdBtnInput0.TabStop = True
        Me.RdBtnInput0.Text = "RdiBtnInput0"
        Me.RdBtnInput0.UseVisualStyleBackColor = True
        Me.RdBtnInput0.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(16, 16)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(53, 22)
        Me.Text210.TabIndex = 15849
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(8, 8)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(53, 22)
        Me.Text29.TabIndex = 15848
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(56, 60)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(53, 22)
        Me.Text28.TabIndex = 15847
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Rs5Label16
        '
        Me.Rs5Label16.AutoSize = True
        Me.Rs5Label16.Location = New System.Drawing.Point(201, 192)
        Me.Rs5Label16.Name = "Rs5Label16"
        Me.Rs5Label16.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label16.TabIndex = 36
        Me.Rs5Label16.Text = "Label1"
        '
        'Rs5Label15
        '
        Me.Rs5Label15.AutoSize = True
        Me.Rs5Label15.Location = New System.Drawing.Point(193, 184)
        Me.Rs5Label15.Name = "Rs5Label15"
        Me.Rs5Label15.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label15.TabIndex = 35
        Me.Rs5Label15.Text = "Label1"
        '
        'Rs5Label14
        '
        Me.Rs5Label14.AutoSize = True
        Me.Rs5Label14.Location = New System.Drawing.Point(185, 176)
        Me.Rs5Label14.Name = "Rs5Label14"
        Me.Rs5Label14.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label14.TabIndex = 34
        Me.Rs5Label14.Text = "Label1"
        '
        'Rs5Label13
        '
        Me.Rs5Label13.AutoSize = True
        Me.Rs5Label13.Location = New System.Drawing.Point(177, 168)
        Me.Rs5Label13.Name = "Rs5Label13"
        Me.Rs5Label13.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label13.TabIndex = 33
        Me.Rs5Label13.Text = "Label1"
        '
        'Rs5Label10
        '
        Me.Rs5Label10.AutoSize = True
        Me.Rs5Label10.Location = New System.Drawing.Point(270, 174)
        Me.Rs5Label10.Name = "Rs5Label10"
        Me.Rs5Label10.Size = New System.Drawing.Size(61, 12)
        Me.Rs5Label10.TabIndex = 30
        Me.Rs5Label10.Text = "Rs5Label10"
        '
        'BtnMerge
        '
        Me.BtnMerge.Location = New System.Drawing.Point(238, 140)
        Me.BtnMerge.Name = "BtnMerge"
        Me.BtnMerge.Size = New System.Drawing.Size(68, 21)
        Me.BtnMerge.TabIndex = 29
        Me.BtnMerge.Text = "BtnMerge"
        Me.BtnMerge.UseVisualStyleBackColor = True
        Me.BtnMerge.Visible = False
        '
        'Btn2to1
        '
        Me.Btn2to1.Location = New System.Drawing.Point(85, 81)
        Me.Btn2to1.Name = "Btn2to1"
        Me.Btn2to1.Size = New System.Drawing.Size(71, 21)
        Me.Btn2to1.TabIndex = 19
        Me.Btn2to1.Text = "Btn2to1"
        Me.Btn2to1.UseVisualStyleBackColor = True
        Me.Btn2to1.Visible = False
        '
        'BtnRs5Down
        '
        Me.BtnRs5Down.Location = New System.Drawing.Point(85, 51)
        Me.BtnRs5Down.Name = "BtnRs5Down"
        Me.BtnRs5Down.Size = New System.Drawing.Size(64, 22)
        Me.BtnRs5Down.TabIndex = 6
        Me.BtnRs5Down.Text = "BtnRs5Down"
        Me.BtnRs5Down.UseVisualStyleBackColor = True
        '
        'BtnToPkg
        '
        Me.BtnToPkg.Location = New System.Drawing.Point(214, 18)
        Me.BtnToPkg.Name = "BtnToPkg"
        Me.BtnToPkg.Size = New System.Drawing.Size(63, 20)
        Me.BtnToPkg.TabIndex = 4
        Me.BtnToPkg.Text = "BtnToPkg"
        Me.BtnToPkg.UseVisualStyleBackColor = True
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(113, 56)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(108, 22)
        Me.CmdItmCsRec.TabIndex = 15839
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(36, 63)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(37, 12)
        Me.Label210.TabIndex = 15846
        Me.Label210.Text = "Label2"
        Me.Label210.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(0, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(37, 12)
        Me.Label29.TabIndex = 15845
        Me.Label29.Text = "Label2"
        Me.Label29.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(89, 92)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(37, 12)
        Me.Label28.TabIndex = 15844
        Me.Label28.Text = "Label2"
        Me.Label28.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(81, 87)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(53, 22)
        Me.Text27.TabIndex = 15843
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(73, 79)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(53, 22)
        Me.Text26.TabIndex = 15842
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(65, 71)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(53, 22)
        Me.Text25.TabIndex = 15841
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(57, 63)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(53, 22)
        Me.Text24.TabIndex = 15840
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(49, 55)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(53, 22)
        Me.Text23.TabIndex = 15839
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(41, 47)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(53, 22)
        Me.Text22.TabIndex = 15838
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(33, 39)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(53, 22)
        Me.Text21.TabIndex = 15837
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(81, 84)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 12)
        Me.Label27.TabIndex = 15836
        Me.Label27.Text = "Label2"
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(73, 76)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 12)
        Me.Label26.TabIndex = 15835
        Me.Label26.Text = "Label2"
        Me.Label26.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(65, 68)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 12)
        Me.Label25.TabIndex = 15834
        Me.Label25.Text = "Label2"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(57, 60)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 12)
        Me.Label24.TabIndex = 15833
        Me.Label24.Text = "Label2"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(49, 52)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 12)
        Me.Label23.TabIndex = 15832
        Me.Label23.Text = "Label2"
        Me.Label23.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(41, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 12)
        Me.Label22.TabIndex = 15831
        Me.Label22.Text = "Label2"
        Me.Label22.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(41, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 12)
        Me.Label1.TabIndex = 15829
        Me.Label1.Text = "Label21"
        Me.Label1.Visible = False
        '
        'BtnChAll
        '
        Me.BtnChAll.Location = New System.Drawing.Point(150, 20)
        Me.BtnChAll.Name = "BtnChAll"
        Me.BtnChAll.Size = New System.Drawing.Size(58, 18)
        Me.BtnChAll.TabIndex = 3
        Me.BtnChAll.Text = "BtnChAll"
        Me.BtnChAll.UseVisualStyleBackColor = True
        '
        'LabelNowPi
        '
        Me.LabelNowPi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelNowPi.Location = New System.Drawing.Point(175, 283)
        Me.LabelNowPi.Name = "LabelNowPi"
        Me.LabelNowPi.Size = New System.Drawing.Size(80, 23)
        Me.LabelNowPi.TabIndex = 15843
        Me.LabelNowPi.Text = "LabelNowPi"
        '
        'ChosePkBth
        '
        Me.ChosePkBth.Location = New System.Drawing.Point(261, 305)
        Me.ChosePkBth.Name = "ChosePkBth"
        Me.ChosePkBth.Size = New System.Drawing.Size(61, 22)
        Me.ChosePkBth.TabIndex = 15841
        Me.ChosePkBth.Visible = False
        '
        'BtnMainPi
        '
        Me.BtnMainPi.Location = New System.Drawing.Point(95, 283)
        Me.BtnMainPi.Name = "BtnMainPi"
        Me.BtnMainPi.Size = New System.Drawing.Size(75, 23)
        Me.BtnMainPi.TabIndex = 15840
        Me.BtnMainPi.Text = "BtnMainPi"
        Me.BtnMainPi.UseVisualStyleBackColor = True
        '
        'PanelRs5Pi
        '
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text16)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text15)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text14)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text13)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text12)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text11)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Text10)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label16)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label15)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label14)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label13)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label12)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label11)
        Me.PanelRs5Pi.Controls.Add(Me.Rs5Label10)
        Me.PanelRs5Pi.Controls.Add(Me.BtnMerge)
        Me.PanelRs5Pi.Controls.Add(Me.LblPiExp5)
        Me.PanelRs5Pi.Controls.Add(Me.LblPiExp4)
        Me.PanelRs5Pi.Controls.Add(Me.BtnChoOk)
        Me.PanelRs5Pi.Controls.Add(Me.LblPiExp3)
        Me.PanelRs5Pi.Controls.Add(Me.LblPiExp2)
        Me.PanelRs5Pi.Controls.Add(Me.LblPiExp1)
        Me.PanelRs5Pi.Controls.Add(Me.LblPiExp0)
        Me.PanelRs5Pi.Controls.Add(Me.Btnparts)
        Me.PanelRs5Pi.Controls.Add(Me.Btnmtom)
        Me.PanelRs5Pi.Controls.Add(Me.Btn2to1)
        Me.PanelRs5Pi.Controls.Add(Me.BtnUnDo)
        Me.PanelRs5Pi.Controls.Add(Me.BtnDoToPk)
        Me.PanelRs5Pi.Controls.Add(Me.TextPkTL)
        Me.PanelRs5Pi.Controls.Add(Me.LabelPkTL)
        Me.PanelRs5Pi.Controls.Add(Me.FrameRest)
        Me.PanelRs5Pi.Controls.Add(Me.FramePkgNo)
        Me.PanelRs5Pi.Controls.Add(Me.LabelRs5NoStd)
        Me.PanelRs5Pi.Controls.Add(Me.LabelProcessPi)
        Me.PanelRs5Pi.Controls.Add(Me.BtnChRs5Size)
        Me.PanelRs5Pi.Controls.Add(Me.TextRs5Seek)
        Me.PanelRs5Pi.Controls.Add(Me.LabelRs5Seek)
        Me.PanelRs5Pi.Controls.Add(Me.BtnRs5Down)
        Me.PanelRs5Pi.Controls.Add(Me.BtnRs5Up)
        Me.PanelRs5Pi.Controls.Add(Me.BtnToPkg)
        Me.PanelRs5Pi.Controls.Add(Me.BtnChAll)
        Me.PanelRs5Pi.Controls.Add(Me.BtnItem)
        Me.PanelRs5Pi.Controls.Add(Me.BtnFcty)
        Me.PanelRs5Pi.Controls.Add(Me.DGd5)
        Me.PanelRs5Pi.Location = New System.Drawing.Point(-7, 364)
        Me.PanelRs5Pi.Name = "PanelRs5Pi"
        Me.PanelRs5Pi.Size = New System.Drawing.Size(265, 152)
        Me.PanelRs5Pi.TabIndex = 15839
        Me.PanelRs5Pi.Visible = False
        '
        'BtnItem
        '
        Me.BtnItem.Location = New System.Drawing.Point(85, 18)
        Me.BtnItem.Name = "BtnItem"
        Me.BtnItem.Size = New System.Drawing.Size(54, 21)
        Me.BtnItem.TabIndex = 2
        Me.BtnItem.Text = "BtnItem"
        Me.BtnItem.UseVisualStyleBackColor = True
        '
        'BtnFcty
        '
        Me.BtnFcty.Location = New System.Drawing.Point(10, 16)
        Me.BtnFcty.Name = "BtnFcty"
        Me.BtnFcty.Size = New System.Drawing.Size(69, 23)
        Me.BtnFcty.TabIndex = 1
        Me.BtnFcty.Text = "BtnFcty"
        Me.BtnFcty.UseVisualStyleBackColor = True
        '
        'DGd5
        '
        Me.DGd5.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd5.Location = New System.Drawing.Point(3, 109)
        Me.DGd5.Name = "DGd5"
        Me.DGd5.RowTemplate.Height = 24
        Me.DGd5.Size = New System.Drawing.Size(103, 66)
        Me.DGd5.TabIndex = 0
        '
        'PanelText2
        '
        Me.PanelText2.BackColor = System.Drawing.Color.Azure
        Me.PanelText2.Controls.Add(Me.Text214)
        Me.PanelText2.Controls.Add(Me.Text213)
        Me.PanelText2.Controls.Add(Me.Text212)
        Me.PanelText2.Controls.Add(Me.Text211)
        Me.PanelText2.Controls.Add(Me.Label214)
        Me.PanelText2.Controls.Add(Me.Label213)
        Me.PanelText2.Controls.Add(Me.Label212)
        Me.PanelText2.Controls.Add(Me.Label211)
        Me.PanelText2.Controls.Add(Me.CmdItmCsRec)
        Me.PanelText2.Controls.Add(Me.GpBoxInputType)
        Me.PanelText2.Controls.Add(Me.Text210)
        Me.PanelText2.Controls.Add(Me.Text29)
        Me.PanelText2.Controls.Add(Me.Text28)
        Me.PanelText2.Controls.Add(Me.Label210)
        Me.PanelText2.Controls.Add(Me.Label29)
        Me.PanelText2.Controls.Add(Me.Label28)
        Me.PanelText2.Controls.Add(Me.Text27)
        Me.PanelText2.Controls.Add(Me.Text26)
        Me.PanelText2.Controls.Add(Me.Text25)
        Me.PanelText2.Controls.Add(Me.Text24)
        Me.PanelText2.Controls.Add(Me.Text23)
        Me.PanelText2.Controls.Add(Me.Text22)
        Me.PanelText2.Controls.Add(Me.Text21)
        Me.PanelText2.Controls.Add(Me.Label27)
        Me.PanelText2.Controls.Add(Me.Label26)
        Me.PanelText2.Controls.Add(Me.Label25)
        Me.PanelText2.Controls.Add(Me.Label24)
        Me.PanelText2.Controls.Add(Me.Label23)
        Me.PanelText2.Controls.Add(Me.Label22)
        Me.PanelText2.Controls.Add(Me.Label21)
        Me.PanelText2.Controls.Add(Me.Label1)
        Me.PanelText2.Controls.Add(Me.Text20)
        Me.PanelText2.Controls.Add(Me.Label20)
        Me.PanelText2.Location = New System.Drawing.Point(384, 222)
        Me.PanelText2.Name = "PanelText2"
        Me.PanelText2.Size = New System.Drawing.Size(391, 136)
        Me.PanelText2.TabIndex = 15853
        Me.PanelText2.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(193, 81)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(53, 22)
        Me.Text214.TabIndex = 15858
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(185, 73)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(53, 22)
        Me.Text213.TabIndex = 15857
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(177, 65)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(53, 22)
        Me.Text212.TabIndex = 15856
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(169, 57)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(53, 22)
        Me.Text211.TabIndex = 15855
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(201, 86)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(37, 12)
        Me.Label214.TabIndex = 15854
        Me.Label214.Text = "Label2"
        Me.Label214.Visible = False
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(193, 78)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(37, 12)
        Me.Label213.TabIndex = 15853
        Me.Label213.Text = "Label2"
        Me.Label213.Visible = False
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(185, 70)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(37, 12)
        Me.Label212.TabIndex = 15852
        Me.Label212.Text = "Label2"
        Me.Label212.Visible = False
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(177, 62)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(37, 12)
        Me.Label211.TabIndex = 15851
        Me.Label211.Text = "Label2"
        Me.Label211.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(122, 34)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(53, 22)
        Me.Text20.TabIndex = 15820
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(128, 11)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 12)
        Me.Label20.TabIndex = 15828
        Me.Label20.Text = "Label20"
        Me.Label20.Visible = False
        '
        'BtnPkgExp
        '
        Me.BtnPkgExp.Location = New System.Drawing.Point(16, 128)
        Me.BtnPkgExp.Name = "BtnPkgExp"
        Me.BtnPkgExp.Size = New System.Drawing.Size(80, 23)
        Me.BtnPkgExp.TabIndex = 15837
        Me.BtnPkgExp.Text = "BtnPkgExp"
        Me.BtnPkgExp.UseVisualStyleBackColor = True
        Me.BtnPkgExp.Visible = False
        '
        'TxtExplain8
        '
        Me.TxtExplain8.Location = New System.Drawing.Point(110, 123)
        Me.TxtExplain8.Name = "TxtExplain8"
        Me.TxtExplain8.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain8.TabIndex = 9
        Me.TxtExplain8.Text = "TextBox1"
        Me.TxtExplain8.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(190, 61)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(46, 22)
        Me.TxtNbr0.TabIndex = 15836
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'LblExplain1
        '
        Me.LblExplain1.AutoSize = True
        Me.LblExplain1.Location = New System.Drawing.Point(60, 72)
        Me.LblExplain1.Name = "LblExplain1"
        Me.LblExplain1.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain1.TabIndex = 23
        Me.LblExplain1.Text = "Label1"
        Me.LblExplain1.Visible = False
        '
        'TxtExplain21
        '
        Me.TxtExplain21.Location = New System.Drawing.Point(72, 72)
        Me.TxtExplain21.Name = "TxtExplain21"
        Me.TxtExplain21.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain21.TabIndex = 22
        Me.TxtExplain21.Text = "TextBox1"
        Me.TxtExplain21.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(64, 64)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(37, 12)
        Me.Label117.TabIndex = 15819
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'TxtExplain20
        '
        Me.TxtExplain20.Location = New System.Drawing.Point(64, 64)
        Me.TxtExplain20.Name = "TxtExplain20"
        Me.TxtExplain20.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain20.TabIndex = 21
        Me.TxtExplain20.Text = "TextBox1"
        Me.TxtExplain20.Visible = False
        '
        'TxtExplain19
        '
        Me.TxtExplain19.Location = New System.Drawing.Point(56, 56)
        Me.TxtExplain19.Name = "TxtExplain19"
        Me.TxtExplain19.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain19.TabIndex = 20
        Me.TxtExplain19.Text = "TextBox1"
        Me.TxtExplain19.Visible = False
        '
        'TxtExplain18
        '
        Me.TxtExplain18.Location = New System.Drawing.Point(48, 48)
        Me.TxtExplain18.Name = "TxtExplain18"
        Me.TxtExplain18.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain18.TabIndex = 19
        Me.TxtExplain18.Text = "TextBox1"
        Me.TxtExplain18.Visible = False
        '
        'TxtExplain17
        '
        Me.TxtExplain17.Location = New System.Drawing.Point(40, 40)
        Me.TxtExplain17.Name = "TxtExplain17"
        Me.TxtExplain17.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain17.TabIndex = 18
        Me.TxtExplain17.Text = "TextBox1"
        Me.TxtExplain17.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(56, 56)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(37, 12)
        Me.Label116.TabIndex = 15818
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'TxtExplain7
        '
        Me.TxtExplain7.Location = New System.Drawing.Point(102, 115)
        Me.TxtExplain7.Name = "TxtExplain7"
        Me.TxtExplain7.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain7.TabIndex = 8
        Me.TxtExplain7.Text = "TextBox1"
        Me.TxtExplain7.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(24, 24)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(37, 12)
        Me.Label112.TabIndex = 15814
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'TxtExplain16
        '
        Me.TxtExplain16.Location = New System.Drawing.Point(32, 32)
        Me.TxtExplain16.Name = "TxtExplain16"
        Me.TxtExplain16.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain16.TabIndex = 17
        Me.TxtExplain16.Text = "TextBox1"
        Me.TxtExplain16.Visible = False
        '
        'TxtExplain9
        '
        Me.TxtExplain9.Location = New System.Drawing.Point(118, 131)
        Me.TxtExplain9.Name = "TxtExplain9"
        Me.TxtExplain9.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain9.TabIndex = 10
        Me.TxtExplain9.Text = "TextBox1"
        Me.TxtExplain9.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(32, 32)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 15815
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'TxtExplain10
        '
        Me.TxtExplain10.Location = New System.Drawing.Point(126, 139)
        Me.TxtExplain10.Name = "TxtExplain10"
        Me.TxtExplain10.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain10.TabIndex = 11
        Me.TxtExplain10.Text = "TextBox1"
        Me.TxtExplain10.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(48, 48)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(37, 12)
        Me.Label115.TabIndex = 15817
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(40, 40)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(37, 12)
        Me.Label114.TabIndex = 15816
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(16, 16)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(37, 12)
        Me.Label111.TabIndex = 15813
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'TxtExplain12
        '
        Me.TxtExplain12.Location = New System.Drawing.Point(0, 0)
        Me.TxtExplain12.Name = "TxtExplain12"
        Me.TxtExplain12.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain12.TabIndex = 13
        Me.TxtExplain12.Text = "TextBox1"
        Me.TxtExplain12.Visible = False
        '
        'TxtExplain11
        '
        Me.TxtExplain11.Location = New System.Drawing.Point(134, 147)
        Me.TxtExplain11.Name = "TxtExplain11"
        Me.TxtExplain11.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain11.TabIndex = 12
        Me.TxtExplain11.Text = "TextBox1"
        Me.TxtExplain11.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(8, 8)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(37, 12)
        Me.Label110.TabIndex = 15812
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(0, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 12)
        Me.Label19.TabIndex = 15811
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(162, 109)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 12)
        Me.Label18.TabIndex = 15810
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Text1147
        '
        Me.Text1147.Location = New System.Drawing.Point(0, 0)
        Me.Text1147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1147.Name = "Text1147"
        Me.Text1147.Size = New System.Drawing.Size(56, 22)
        Me.Text1147.TabIndex = 15809
        Me.Text1147.Text = "TextBox1"
        Me.Text1147.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(0, 0)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 15808
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'TxtExplain14
        '
        Me.TxtExplain14.Location = New System.Drawing.Point(16, 16)
        Me.TxtExplain14.Name = "TxtExplain14"
        Me.TxtExplain14.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain14.TabIndex = 15
        Me.TxtExplain14.Text = "TextBox1"
        Me.TxtExplain14.Visible = False
        '
        'TxtExplain13
        '
        Me.TxtExplain13.Location = New System.Drawing.Point(8, 8)
        Me.TxtExplain13.Name = "TxtExplain13"
        Me.TxtExplain13.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain13.TabIndex = 14
        Me.TxtExplain13.Text = "TextBox1"
        Me.TxtExplain13.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(0, 0)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15807
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(0, 0)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15806
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(0, 0)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15805
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'TxtExplain15
        '
        Me.TxtExplain15.Location = New System.Drawing.Point(24, 24)
        Me.TxtExplain15.Name = "TxtExplain15"
        Me.TxtExplain15.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain15.TabIndex = 16
        Me.TxtExplain15.Text = "TextBox1"
        Me.TxtExplain15.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(0, 0)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15804
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'BtnExp6
        '
        Me.BtnExp6.Location = New System.Drawing.Point(88, 107)
        Me.BtnExp6.Name = "BtnExp6"
        Me.BtnExp6.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp6.TabIndex = 30
        Me.BtnExp6.Text = "Button1"
        Me.BtnExp6.UseVisualStyleBackColor = True
        Me.BtnExp6.Visible = False
        '
        'BtnExp4
        '
        Me.BtnExp4.Location = New System.Drawing.Point(72, 91)
        Me.BtnExp4.Name = "BtnExp4"
        Me.BtnExp4.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp4.TabIndex = 28
        Me.BtnExp4.Text = "Button1"
        Me.BtnExp4.UseVisualStyleBackColor = True
        Me.BtnExp4.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(0, 0)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15803
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(0, 0)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15802
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(0, 0)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15801
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(0, 0)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15800
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(0, 0)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15799
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(0, 0)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15798
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'LblExplain7
        '
        Me.LblExplain7.AutoSize = True
        Me.LblExplain7.Location = New System.Drawing.Point(124, 135)
        Me.LblExplain7.Name = "LblExplain7"
        Me.LblExplain7.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain7.TabIndex = 37
        Me.LblExplain7.Text = "Label1"
        Me.LblExplain7.Visible = False
        '
        'LblExplain6
        '
        Me.LblExplain6.AutoSize = True
        Me.LblExplain6.Location = New System.Drawing.Point(116, 127)
        Me.LblExplain6.Name = "LblExplain6"
        Me.LblExplain6.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain6.TabIndex = 36
        Me.LblExplain6.Text = "Label1"
        Me.LblExplain6.Visible = False
        '
        'LblExplain5
        '
        Me.LblExplain5.AutoSize = True
        Me.LblExplain5.Location = New System.Drawing.Point(108, 119)
        Me.LblExplain5.Name = "LblExplain5"
        Me.LblExplain5.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain5.TabIndex = 35
        Me.LblExplain5.Text = "Label1"
        Me.LblExplain5.Visible = False
        '
        'LblExplain4
        '
        Me.LblExplain4.AutoSize = True
        Me.LblExplain4.Location = New System.Drawing.Point(100, 111)
        Me.LblExplain4.Name = "LblExplain4"
        Me.LblExplain4.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain4.TabIndex = 34
        Me.LblExplain4.Text = "Label1"
        Me.LblExplain4.Visible = False
        '
        'LblExplain3
        '
        Me.LblExplain3.AutoSize = True
        Me.LblExplain3.Location = New System.Drawing.Point(92, 103)
        Me.LblExplain3.Name = "LblExplain3"
        Me.LblExplain3.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain3.TabIndex = 33
        Me.LblExplain3.Text = "Label1"
        Me.LblExplain3.Visible = False
        '
        'LblExplain2
        '
        Me.LblExplain2.AutoSize = True
        Me.LblExplain2.Location = New System.Drawing.Point(84, 95)
        Me.LblExplain2.Name = "LblExplain2"
        Me.LblExplain2.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain2.TabIndex = 32
        Me.LblExplain2.Text = "Label1"
        Me.LblExplain2.Visible = False
        '
        'BtnExp7
        '
        Me.BtnExp7.Location = New System.Drawing.Point(96, 115)
        Me.BtnExp7.Name = "BtnExp7"
        Me.BtnExp7.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp7.TabIndex = 31
        Me.BtnExp7.Text = "Button1"
        Me.BtnExp7.UseVisualStyleBackColor = True
        Me.BtnExp7.Visible = False
        '
        'BtnExp5
        '
        Me.BtnExp5.Location = New System.Drawing.Point(80, 99)
        Me.BtnExp5.Name = "BtnExp5"
        Me.BtnExp5.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp5.TabIndex = 29
        Me.BtnExp5.Text = "Button1"
        Me.BtnExp5.UseVisualStyleBackColor = True
        Me.BtnExp5.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(0, 0)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15797
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(0, 0)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15796
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(0, 0)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15794
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(0, 0)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15793
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(0, 0)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15792
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'LblExplain16
        '
        Me.LblExplain16.AutoSize = True
        Me.LblExplain16.Location = New System.Drawing.Point(8, 8)
        Me.LblExplain16.Name = "LblExplain16"
        Me.LblExplain16.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain16.TabIndex = 46
        Me.LblExplain16.Text = "Label1"
        Me.LblExplain16.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(0, 0)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15795
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(0, 0)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15791
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(0, 0)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15785
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(0, 0)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15784
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(0, 0)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15783
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'LblExplain19
        '
        Me.LblExplain19.AutoSize = True
        Me.LblExplain19.Location = New System.Drawing.Point(32, 32)
        Me.LblExplain19.Name = "LblExplain19"
        Me.LblExplain19.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain19.TabIndex = 49
        Me.LblExplain19.Text = "Label1"
        Me.LblExplain19.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(0, 0)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15790
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(0, 0)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15789
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(0, 0)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15788
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(0, 0)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15787
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'LblExplain20
        '
        Me.LblExplain20.AutoSize = True
        Me.LblExplain20.Location = New System.Drawing.Point(40, 40)
        Me.LblExplain20.Name = "LblExplain20"
        Me.LblExplain20.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain20.TabIndex = 50
        Me.LblExplain20.Text = "Label1"
        Me.LblExplain20.Visible = False
        '
        'PanelExplain
        '
        Me.PanelExplain.Controls.Add(Me.LblExplain20)
        Me.PanelExplain.Controls.Add(Me.LblExplain19)
        Me.PanelExplain.Controls.Add(Me.LblExplain18)
        Me.PanelExplain.Controls.Add(Me.LblExplain17)
        Me.PanelExplain.Controls.Add(Me.LblExplain16)
        Me.PanelExplain.Controls.Add(Me.LblExplain15)
        Me.PanelExplain.Controls.Add(Me.LblExplain14)
        Me.PanelExplain.Controls.Add(Me.LblExplain13)
        Me.PanelExplain.Controls.Add(Me.LblExplain12)
        Me.PanelExplain.Controls.Add(Me.LblExplain11)
        Me.PanelExplain.Controls.Add(Me.LblExplain10)
        Me.PanelExplain.Controls.Add(Me.LblExplain9)
        Me.PanelExplain.Controls.Add(Me.LblExplain8)
        Me.PanelExplain.Controls.Add(Me.LblExplain7)
        Me.PanelExplain.Controls.Add(Me.LblExplain6)
        Me.PanelExplain.Controls.Add(Me.LblExplain5)
        Me.PanelExplain.Controls.Add(Me.LblExplain4)
        Me.PanelExplain.Controls.Add(Me.LblExplain3)
        Me.PanelExplain.Controls.Add(Me.LblExplain2)
        Me.PanelExplain.Controls.Add(Me.BtnExp7)
        Me.PanelExplain.Controls.Add(Me.BtnExp6)
        Me.PanelExplain.Controls.Add(Me.BtnExp5)
        Me.PanelExplain.Controls.Add(Me.BtnExp4)
        Me.PanelExplain.Controls.Add(Me.BtnExp3)
        Me.PanelExplain.Controls.Add(Me.BtnExp2)
        Me.PanelExplain.Controls.Add(Me.BtnExp1)
        Me.PanelExplain.Controls.Add(Me.BtnExp0)
        Me.PanelExplain.Controls.Add(Me.LblExplain1)
        Me.PanelExplain.Controls.Add(Me.TxtExplain21)
        Me.PanelExplain.Controls.Add(Me.TxtExplain20)
        Me.PanelExplain.Controls.Add(Me.TxtExplain19)
        Me.PanelExplain.Controls.Add(Me.TxtExplain18)
        Me.PanelExplain.Controls.Add(Me.TxtExplain17)
        Me.PanelExplain.Controls.Add(Me.TxtExplain16)
        Me.PanelExplain.Controls.Add(Me.TxtExplain15)
        Me.PanelExplain.Controls.Add(Me.TxtExplain14)
        Me.PanelExplain.Controls.Add(Me.TxtExplain13)
        Me.PanelExplain.Controls.Add(Me.TxtExplain12)
        Me.PanelExplain.Controls.Add(Me.TxtExplain11)
        Me.PanelExplain.Controls.Add(Me.TxtExplain10)
        Me.PanelExplain.Controls.Add(Me.TxtExplain9)
        Me.PanelExplain.Controls.Add(Me.TxtExplain8)
        Me.PanelExplain.Controls.Add(Me.TxtExplain7)
        Me.PanelExplain.Controls.Add(Me.TxtExplain6)
        Me.PanelExplain.Controls.Add(Me.TxtExplain5)
        Me.PanelExplain.Controls.Add(Me.TxtExplain4)
        Me.PanelExplain.Controls.Add(Me.TxtExplain3)
        Me.PanelExplain.Controls.Add(Me.TxtExplain2)
        Me.PanelExplain.Controls.Add(Me.TxtExplain1)
        Me.PanelExplain.Controls.Add(Me.TxtExplain0)
        Me.PanelExplain.Controls.Add(Me.LblExplain0)
        Me.PanelExplain.Location = New System.Drawing.Point(651, 54)
        Me.PanelExplain.Name = "PanelExplain"
        Me.PanelExplain.Size = New System.Drawing.Size(206, 132)
        Me.PanelExplain.TabIndex = 15851
        Me.PanelExplain.Visible = False
        '
        'LblExplain18
        '
        Me.LblExplain18.AutoSize = True
        Me.LblExplain18.Location = New System.Drawing.Point(24, 24)
        Me.LblExplain18.Name = "LblExplain18"
        Me.LblExplain18.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain18.TabIndex = 48
        Me.LblExplain18.Text = "Label1"
        Me.LblExplain18.Visible = False
        '
        'LblExplain17
        '
        Me.LblExplain17.AutoSize = True
        Me.LblExplain17.Location = New System.Drawing.Point(16, 16)
        Me.LblExplain17.Name = "LblExplain17"
        Me.LblExplain17.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain17.TabIndex = 47
        Me.LblExplain17.Text = "Label1"
        Me.LblExplain17.Visible = False
        '
        'LblExplain15
        '
        Me.LblExplain15.AutoSize = True
        Me.LblExplain15.Location = New System.Drawing.Point(0, 0)
        Me.LblExplain15.Name = "LblExplain15"
        Me.LblExplain15.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain15.TabIndex = 45
        Me.LblExplain15.Text = "Label1"
        Me.LblExplain15.Visible = False
        '
        'LblExplain14
        '
        Me.LblExplain14.AutoSize = True
        Me.LblExplain14.Location = New System.Drawing.Point(180, 191)
        Me.LblExplain14.Name = "LblExplain14"
        Me.LblExplain14.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain14.TabIndex = 44
        Me.LblExplain14.Text = "Label1"
        Me.LblExplain14.Visible = False
        '
        'LblExplain13
        '
        Me.LblExplain13.AutoSize = True
        Me.LblExplain13.Location = New System.Drawing.Point(172, 183)
        Me.LblExplain13.Name = "LblExplain13"
        Me.LblExplain13.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain13.TabIndex = 43
        Me.LblExplain13.Text = "Label1"
        Me.LblExplain13.Visible = False
        '
        'LblExplain12
        '
        Me.LblExplain12.AutoSize = True
        Me.LblExplain12.Location = New System.Drawing.Point(164, 175)
        Me.LblExplain12.Name = "LblExplain12"
        Me.LblExplain12.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain12.TabIndex = 42
        Me.LblExplain12.Text = "Label1"
        Me.LblExplain12.Visible = False
        '
        'LblExplain11
        '
        Me.LblExplain11.AutoSize = True
        Me.LblExplain11.Location = New System.Drawing.Point(156, 167)
        Me.LblExplain11.Name = "LblExplain11"
        Me.LblExplain11.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain11.TabIndex = 41
        Me.LblExplain11.Text = "Label1"
        Me.LblExplain11.Visible = False
        '
        'LblExplain10
        '
        Me.LblExplain10.AutoSize = True
        Me.LblExplain10.Location = New System.Drawing.Point(148, 159)
        Me.LblExplain10.Name = "LblExplain10"
        Me.LblExplain10.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain10.TabIndex = 40
        Me.LblExplain10.Text = "Label1"
        Me.LblExplain10.Visible = False
        '
        'LblExplain9
        '
        Me.LblExplain9.AutoSize = True
        Me.LblExplain9.Location = New System.Drawing.Point(140, 151)
        Me.LblExplain9.Name = "LblExplain9"
        Me.LblExplain9.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain9.TabIndex = 39
        Me.LblExplain9.Text = "Label1"
        Me.LblExplain9.Visible = False
        '
        'LblExplain8
        '
        Me.LblExplain8.AutoSize = True
        Me.LblExplain8.Location = New System.Drawing.Point(132, 143)
        Me.LblExplain8.Name = "LblExplain8"
        Me.LblExplain8.Size = New System.Drawing.Size(37, 12)
        Me.LblExplain8.TabIndex = 38
        Me.LblExplain8.Text = "Label1"
        Me.LblExplain8.Visible = False
        '
        'BtnExp3
        '
        Me.BtnExp3.Location = New System.Drawing.Point(64, 83)
        Me.BtnExp3.Name = "BtnExp3"
        Me.BtnExp3.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp3.TabIndex = 27
        Me.BtnExp3.Text = "Button1"
        Me.BtnExp3.UseVisualStyleBackColor = True
        Me.BtnExp3.Visible = False
        '
        'BtnExp2
        '
        Me.BtnExp2.Location = New System.Drawing.Point(56, 75)
        Me.BtnExp2.Name = "BtnExp2"
        Me.BtnExp2.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp2.TabIndex = 26
        Me.BtnExp2.Text = "BtnExp2"
        Me.BtnExp2.UseVisualStyleBackColor = True
        Me.BtnExp2.Visible = False
        '
        'BtnExp1
        '
        Me.BtnExp1.Location = New System.Drawing.Point(48, 67)
        Me.BtnExp1.Name = "BtnExp1"
        Me.BtnExp1.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp1.TabIndex = 25
        Me.BtnExp1.Text = "BtnExp1"
        Me.BtnExp1.UseVisualStyleBackColor = True
        Me.BtnExp1.Visible = False
        '
        'BtnExp0
        '
        Me.BtnExp0.Location = New System.Drawing.Point(12, 115)
        Me.BtnExp0.Name = "BtnExp0"
        Me.BtnExp0.Size = New System.Drawing.Size(60, 23)
        Me.BtnExp0.TabIndex = 24
        Me.BtnExp0.Text = "BtnExp0"
        Me.BtnExp0.UseVisualStyleBackColor = True
        Me.BtnExp0.Visible = False
        '
        'TxtExplain6
        '
        Me.TxtExplain6.Location = New System.Drawing.Point(94, 107)
        Me.TxtExplain6.Name = "TxtExplain6"
        Me.TxtExplain6.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain6.TabIndex = 7
        Me.TxtExplain6.Text = "TextBox1"
        Me.TxtExplain6.Visible = False
        '
        'TxtExplain5
        '
        Me.TxtExplain5.Location = New System.Drawing.Point(86, 99)
        Me.TxtExplain5.Name = "TxtExplain5"
        Me.TxtExplain5.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain5.TabIndex = 6
        Me.TxtExplain5.Text = "TextBox1"
        Me.TxtExplain5.Visible = False
        '
        'TxtExplain4
        '
        Me.TxtExplain4.Location = New System.Drawing.Point(78, 91)
        Me.TxtExplain4.Name = "TxtExplain4"
        Me.TxtExplain4.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain4.TabIndex = 5
        Me.TxtExplain4.Text = "TextBox1"
        Me.TxtExplain4.Visible = False
        '
        'TxtExplain3
        '
        Me.TxtExplain3.Location = New System.Drawing.Point(70, 83)
        Me.TxtExplain3.Name = "TxtExplain3"
        Me.TxtExplain3.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain3.TabIndex = 4
        Me.TxtExplain3.Text = "TextBox1"
        Me.TxtExplain3.Visible = False
        '
        'TxtExplain2
        '
        Me.TxtExplain2.Location = New System.Drawing.Point(62, 75)
        Me.TxtExplain2.Name = "TxtExplain2"
        Me.TxtExplain2.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain2.TabIndex = 3
        Me.TxtExplain2.Text = "TextBox2"
        Me.TxtExplain2.Visible = False
        '
        'TxtExplain1
        '
        Me.TxtExplain1.Location = New System.Drawing.Point(54, 67)
        Me.TxtExplain1.Name = "TxtExplain1"
        Me.TxtExplain1.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain1.TabIndex = 2
        Me.TxtExplain1.Text = "TextBox1"
        Me.TxtExplain1.Visible = False
        '
        'TxtExplain0
        '
        Me.TxtExplain0.Location = New System.Drawing.Point(101, 32)
        Me.TxtExplain0.Name = "TxtExplain0"
        Me.TxtExplain0.Size = New System.Drawing.Size(49, 22)
        Me.TxtExplain0.TabIndex = 1
        Me.TxtExplain0.Text = "TxtExplain0"
        Me.TxtExplain0.Visible = False
        '
        'LblExplain0
        '
        Me.LblExplain0.AutoSize = True
        Me.LblExplain0.Location = New System.Drawing.Point(99, 11)
        Me.LblExplain0.Name = "LblExplain0"
        Me.LblExplain0.Size = New System.Drawing.Size(63, 12)
        Me.LblExplain0.TabIndex = 0
        Me.LblExplain0.Text = "LblExplain0"
        Me.LblExplain0.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(0, 0)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15786
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(0, 0)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15782
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(0, 0)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15781
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(0, 0)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15780
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(0, 0)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15779
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(0, 0)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15778
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(0, 0)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15777
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(0, 0)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15776
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(0, 0)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15775
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(0, 0)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15774
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(0, 0)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15773
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(0, 0)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15772
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(0, 0)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15771
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(0, 0)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15770
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(0, 0)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15769
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(0, 0)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15768
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(0, 0)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15767
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(0, 0)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 15766
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(0, 0)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 15765
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(0, 0)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 15764
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(0, 0)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 15763
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(0, 0)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 15762
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(0, 0)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 15761
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(0, 0)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 15760
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(0, 0)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 15759
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(0, 0)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 15757
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(0, 0)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 15758
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(0, 0)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 15756
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(0, 0)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 15755
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(104, 104)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 15754
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(96, 96)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 15753
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(88, 88)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 15752
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(80, 80)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 15751
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(72, 72)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 15750
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(64, 64)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 15749
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(56, 56)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 15748
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(48, 48)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 15747
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(40, 40)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 15746
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(32, 32)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 15745
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(24, 24)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 15744
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(16, 16)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 15743
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(8, 8)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 15742
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(0, 0)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 15741
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(152, 104)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 15740
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(154, 101)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 12)
        Me.Label17.TabIndex = 15739
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(146, 93)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 15738
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(138, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 12)
        Me.Label15.TabIndex = 15737
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(130, 77)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 12)
        Me.Label14.TabIndex = 15736
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(122, 69)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 12)
        Me.Label13.TabIndex = 15735
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(114, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 12)
        Me.Label12.TabIndex = 15734
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(106, 53)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 12)
        Me.Label11.TabIndex = 15733
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(144, 96)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 15732
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(136, 88)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 15731
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'PanelText1
        '
        Me.PanelText1.BackColor = System.Drawing.SystemColors.Control
        Me.PanelText1.Controls.Add(Me.BtnPkgExp)
        Me.PanelText1.Controls.Add(Me.TxtNbr0)
        Me.PanelText1.Controls.Add(Me.Label117)
        Me.PanelText1.Controls.Add(Me.Label116)
        Me.PanelText1.Controls.Add(Me.Label115)
        Me.PanelText1.Controls.Add(Me.Label114)
        Me.PanelText1.Controls.Add(Me.Label113)
        Me.PanelText1.Controls.Add(Me.Label112)
        Me.PanelText1.Controls.Add(Me.Label111)
        Me.PanelText1.Controls.Add(Me.Label110)
        Me.PanelText1.Controls.Add(Me.Label19)
        Me.PanelText1.Controls.Add(Me.Label18)
        Me.PanelText1.Controls.Add(Me.Text1147)
        Me.PanelText1.Controls.Add(Me.Text126)
        Me.PanelText1.Controls.Add(Me.Text176)
        Me.PanelText1.Controls.Add(Me.Text175)
        Me.PanelText1.Controls.Add(Me.Text174)
        Me.PanelText1.Controls.Add(Me.Text173)
        Me.PanelText1.Controls.Add(Me.Text172)
        Me.PanelText1.Controls.Add(Me.Text171)
        Me.PanelText1.Controls.Add(Me.Text170)
        Me.PanelText1.Controls.Add(Me.Text169)
        Me.PanelText1.Controls.Add(Me.Text168)
        Me.PanelText1.Controls.Add(Me.Text167)
        Me.PanelText1.Controls.Add(Me.Text166)
        Me.PanelText1.Controls.Add(Me.Text165)
        Me.PanelText1.Controls.Add(Me.Text164)
        Me.PanelText1.Controls.Add(Me.Text163)
        Me.PanelText1.Controls.Add(Me.Text162)
        Me.PanelText1.Controls.Add(Me.Text161)
        Me.PanelText1.Controls.Add(Me.Text160)
        Me.PanelText1.Controls.Add(Me.Text159)
        Me.PanelText1.Controls.Add(Me.Text158)
        Me.PanelText1.Controls.Add(Me.Text157)
        Me.PanelText1.Controls.Add(Me.Text156)
        Me.PanelText1.Controls.Add(Me.Text155)
        Me.PanelText1.Controls.Add(Me.Text154)
        Me.PanelText1.Controls.Add(Me.Text153)
        Me.PanelText1.Controls.Add(Me.Text152)
        Me.PanelText1.Controls.Add(Me.Text151)
        Me.PanelText1.Controls.Add(Me.Text150)
        Me.PanelText1.Controls.Add(Me.Text149)
        Me.PanelText1.Controls.Add(Me.Text148)
        Me.PanelText1.Controls.Add(Me.Text147)
        Me.PanelText1.Controls.Add(Me.Text146)
        Me.PanelText1.Controls.Add(Me.Text145)
        Me.PanelText1.Controls.Add(Me.Text144)
        Me.PanelText1.Controls.Add(Me.Text143)
        Me.PanelText1.Controls.Add(Me.Text142)
        Me.PanelText1.Controls.Add(Me.Text141)
        Me.PanelText1.Controls.Add(Me.Text140)
        Me.PanelText1.Controls.Add(Me.Text139)
        Me.PanelText1.Controls.Add(Me.Text138)
        Me.PanelText1.Controls.Add(Me.Text137)
        Me.PanelText1.Controls.Add(Me.Text136)
        Me.PanelText1.Controls.Add(Me.Text135)
        Me.PanelText1.Controls.Add(Me.Text134)
        Me.PanelText1.Controls.Add(Me.Text133)
        Me.PanelText1.Controls.Add(Me.Text132)
        Me.PanelText1.Controls.Add(Me.Text131)
        Me.PanelText1.Controls.Add(Me.Text130)
        Me.PanelText1.Controls.Add(Me.Text129)
        Me.PanelText1.Controls.Add(Me.Text128)
        Me.PanelText1.Controls.Add(Me.Text127)
        Me.PanelText1.Controls.Add(Me.Text125)
        Me.PanelText1.Controls.Add(Me.Text124)
        Me.PanelText1.Controls.Add(Me.Text123)
        Me.PanelText1.Controls.Add(Me.Text122)
        Me.PanelText1.Controls.Add(Me.Text121)
        Me.PanelText1.Controls.Add(Me.Text120)
        Me.PanelText1.Controls.Add(Me.Text119)
        Me.PanelText1.Controls.Add(Me.Text118)
        Me.PanelText1.Controls.Add(Me.Text117)
        Me.PanelText1.Controls.Add(Me.Text116)
        Me.PanelText1.Controls.Add(Me.Text115)
        Me.PanelText1.Controls.Add(Me.Text114)
        Me.PanelText1.Controls.Add(Me.Text113)
        Me.PanelText1.Controls.Add(Me.Text112)
        Me.PanelText1.Controls.Add(Me.Text111)
        Me.PanelText1.Controls.Add(Me.Text110)
        Me.PanelText1.Controls.Add(Me.Text19)
        Me.PanelText1.Controls.Add(Me.Text18)
        Me.PanelText1.Controls.Add(Me.Label17)
        Me.PanelText1.Controls.Add(Me.Label16)
        Me.PanelText1.Controls.Add(Me.Label15)
        Me.PanelText1.Controls.Add(Me.Label14)
        Me.PanelText1.Controls.Add(Me.Label13)
        Me.PanelText1.Controls.Add(Me.Label12)
        Me.PanelText1.Controls.Add(Me.Label11)
        Me.PanelText1.Controls.Add(Me.Text17)
        Me.PanelText1.Controls.Add(Me.Text16)
        Me.PanelText1.Controls.Add(Me.Text15)
        Me.PanelText1.Controls.Add(Me.Text14)
        Me.PanelText1.Controls.Add(Me.Text13)
        Me.PanelText1.Controls.Add(Me.Text12)
        Me.PanelText1.Controls.Add(Me.Text11)
        Me.PanelText1.Controls.Add(Me.Label10)
        Me.PanelText1.Controls.Add(Me.Text10)
        Me.PanelText1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PanelText1.Location = New System.Drawing.Point(397, -21)
        Me.PanelText1.Name = "PanelText1"
        Me.PanelText1.Size = New System.Drawing.Size(248, 166)
        Me.PanelText1.TabIndex = 15850
        Me.PanelText1.Tag = ""
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(128, 80)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 15730
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(120, 72)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 15729
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(112, 64)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 15728
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(104, 56)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 15727
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(96, 48)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 15726
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(188, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 15725
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(173, 8)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 15724
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'PkStmOneScreen2RT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 494)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelNowPk)
        Me.Controls.Add(Me.BtnShowPk)
        Me.Controls.Add(Me.BtnShowPi)
        Me.Controls.Add(Me.PanelRs2Pirc)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.PanelRs1Pk)
        Me.Controls.Add(Me.BtnVideo1)
        Me.Controls.Add(Me.LabelBth)
        Me.Controls.Add(Me.LabelNowPi)
        Me.Controls.Add(Me.ChosePkBth)
        Me.Controls.Add(Me.BtnMainPi)
        Me.Controls.Add(Me.PanelRs5Pi)
        Me.Controls.Add(Me.PanelText2)
        Me.Controls.Add(Me.PanelExplain)
        Me.Controls.Add(Me.PanelText1)
        Me.Name = "PkStmOneScreen2RT"
        Me.Text = "PkStmOneScreen2RT"
        Me.FramePkgNo.ResumeLayout(False)
        Me.FramePkgNo.PerformLayout()
        Me.PanelRs2Pirc.ResumeLayout(False)
        Me.PanelRs2Pirc.PerformLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRs1Pk.ResumeLayout(False)
        Me.PanelRs1Pk.PerformLayout()
        Me.FrameItemType.ResumeLayout(False)
        Me.FrameItemType.PerformLayout()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrameRest.ResumeLayout(False)
        Me.FrameRest.PerformLayout()
        Me.GpBoxInputType.ResumeLayout(False)
        Me.GpBoxInputType.PerformLayout()
        CType(Me.ChosePkBth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRs5Pi.ResumeLayout(False)
        Me.PanelRs5Pi.PerformLayout()
        CType(Me.DGd5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelText2.ResumeLayout(False)
        Me.PanelText2.PerformLayout()
        Me.PanelExplain.ResumeLayout(False)
        Me.PanelExplain.PerformLayout()
        Me.PanelText1.ResumeLayout(False)
        Me.PanelText1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
