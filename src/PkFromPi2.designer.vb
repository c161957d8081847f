Partial Class PkFromPi2
    Inherits System.Windows.Forms.Form

    '注: 以下程序是 Windows Form 設計工具所需的。
    '可以使用 Windows Form 設計工具修改它。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.FramePkgNo = New System.Windows.Forms.GroupBox()
        Me.OptPkNo2 = New System.Windows.Forms.RadioButton()
        Me.OptPkNo1 = New System.Windows.Forms.RadioButton()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.LabelProcessPi = New System.Windows.Forms.Label()
        Me.BtnChRs5Size = New System.Windows.Forms.Button()
        Me.TextRs5Seek = New System.Windows.Forms.TextBox()
        Me.LabelRs5Seek = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.LblPkExp5 = New System.Windows.Forms.Label()
        Me.LblPkExp4 = New System.Windows.Forms.Label()
        Me.LblPkExp3 = New System.Windows.Forms.Label()
        Me.LblPkExp2 = New System.Windows.Forms.Label()
        Me.LblPkExp1 = New System.Windows.Forms.Label()
        Me.LabelRs5NoStd = New System.Windows.Forms.Label()
        Me.BtnRs5Up = New System.Windows.Forms.Button()
        Me.LblPkExp0 = New System.Windows.Forms.Label()
        Me.Btnmtom = New System.Windows.Forms.Button()
        Me.BtnUnDo = New System.Windows.Forms.Button()
        Me.BtnDoToPk = New System.Windows.Forms.Button()
        Me.TextPkTL = New System.Windows.Forms.TextBox()
        Me.LabelPkTL = New System.Windows.Forms.Label()
        Me.FrameRest = New System.Windows.Forms.GroupBox()
        Me.OptRest2 = New System.Windows.Forms.RadioButton()
        Me.OptRest1 = New System.Windows.Forms.RadioButton()
        Me.BtnRs5Down = New System.Windows.Forms.Button()
        Me.LblPkStatu = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LabelNowPi = New System.Windows.Forms.Label()
        Me.ChosePkBth = New System.Windows.Forms.NumericUpDown()
        Me.BtnMainPi = New System.Windows.Forms.Button()
        Me.Btn2to1 = New System.Windows.Forms.Button()
        Me.BtnToPkg = New System.Windows.Forms.Button()
        Me.BtnChAll = New System.Windows.Forms.Button()
        Me.BtnItem = New System.Windows.Forms.Button()
        Me.BtnFcty = New System.Windows.Forms.Button()
        Me.DGd5 = New System.Windows.Forms.DataGridView()
        Me.BtnCfmDo = New System.Windows.Forms.Button()
        Me.BtnRtnToChoPi = New System.Windows.Forms.Button()
        Me.BtnPkAmd = New System.Windows.Forms.Button()
        Me.Text1147 = New System.Windows.Forms.TextBox()
        Me.Text177 = New System.Windows.Forms.TextBox()
        Me.Text176 = New System.Windows.Forms.TextBox()
        Me.Text175 = New System.Windows.Forms.TextBox()
        Me.Text174 = New System.Windows.Forms.TextBox()
        Me.Text173 = New System.Windows.Forms.TextBox()
        Me.Text172 = New System.Windows.Forms.TextBox()
        Me.Text171 = New System.Windows.Forms.TextBox()
        Me.Text170 = New System.Windows.Forms.TextBox()
        Me.Text169 = New System.Windows.Forms.TextBox()
        Me.Text168 = New System.Windows.Forms.TextBox()
        Me.PanelRs5Pi = New System.Windows.Forms.Panel()
        Me.BtnMerge = New System.Windows.Forms.Button()
        Me.LblPiExp5 = New System.Windows.Forms.Label()
        Me.LblPiExp4 = New System.Windows.Forms.Label()
        Me.BtnChoOk = New System.Windows.Forms.Button()
        Me.LblPiExp3 = New System.Windows.Forms.Label()
        Me.LblPiExp2 = New System.Windows.Forms.Label()
        Me.LblPiExp1 = New System.Windows.Forms.Label()
        Me.LblPiExp0 = New System.Windows.Forms.Label()
        Me.Btnparts = New System.Windows.Forms.Button()
        Me.LabelBth = New System.Windows.Forms.Label()
        Me.Text167 = New System.Windows.Forms.TextBox()
        Me.Text166 = New System.Windows.Forms.TextBox()
        Me.Text165 = New System.Windows.Forms.TextBox()
        Me.Text164 = New System.Windows.Forms.TextBox()
        Me.Text163 = New System.Windows.Forms.TextBox()
        Me.Text162 = New System.Windows.Forms.TextBox()
        Me.Text161 = New System.Windows.Forms.TextBox()
        Me.Text160 = New System.Windows.Forms.TextBox()
        Me.Text159 = New System.Windows.Forms.TextBox()
        Me.Text158 = New System.Windows.Forms.TextBox()
        Me.Text157 = New System.Windows.Forms.TextBox()
        Me.Text156 = New System.Windows.Forms.TextBox()
        Me.Text155 = New System.Windows.Forms.TextBox()
        Me.Text154 = New System.Windows.Forms.TextBox()
        Me.Text153 = New System.Windows.Forms.TextBox()
        Me.Text152 = New System.Windows.Forms.TextBox()
        Me.Text151 = New System.Windows.Forms.TextBox()
        Me.Text150 = New System.Windows.Forms.TextBox()
        Me.Text149 = New System.Windows.Forms.TextBox()
        Me.LabelNowPk = New System.Windows.Forms.Label()
        Me.Text148 = New System.Windows.Forms.TextBox()
        Me.Text147 = New System.Windows.Forms.TextBox()
        Me.Text146 = New System.Windows.Forms.TextBox()
        Me.Text145 = New System.Windows.Forms.TextBox()
        Me.Text144 = New System.Windows.Forms.TextBox()
        Me.Text143 = New System.Windows.Forms.TextBox()
        Me.Text142 = New System.Windows.Forms.TextBox()
        Me.PanelRs2Pirc = New System.Windows.Forms.Panel()
        Me.LabelRs2Exp = New System.Windows.Forms.Label()
        Me.TextRs2Seek = New System.Windows.Forms.TextBox()
        Me.LabelRs2Seek = New System.Windows.Forms.Label()
        Me.BtnRs2Down = New System.Windows.Forms.Button()
        Me.BtnRs2Up = New System.Windows.Forms.Button()
        Me.DGd2 = New System.Windows.Forms.DataGridView()
        Me.BtnEnd = New System.Windows.Forms.Button()
        Me.BtnShowPk = New System.Windows.Forms.Button()
        Me.Text141 = New System.Windows.Forms.TextBox()
        Me.Text140 = New System.Windows.Forms.TextBox()
        Me.Text139 = New System.Windows.Forms.TextBox()
        Me.BtnShowPi = New System.Windows.Forms.Button()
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
        Me.Text127 = New System.Windows.Forms.TextBox()
        Me.Text126 = New System.Windows.Forms.TextBox()
        Me.Text125 = New System.Windows.Forms.TextBox()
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
        Me.Text17 = New System.Windows.Forms.TextBox()
        Me.Text16 = New System.Windows.Forms.TextBox()
        Me.PanelRs1Pk = New System.Windows.Forms.Panel()
        Me.Text15 = New System.Windows.Forms.TextBox()
        Me.Text14 = New System.Windows.Forms.TextBox()
        Me.Text13 = New System.Windows.Forms.TextBox()
        Me.Text12 = New System.Windows.Forms.TextBox()
        Me.Text11 = New System.Windows.Forms.TextBox()
        Me.Text10 = New System.Windows.Forms.TextBox()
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
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.CDialog1 = New System.Windows.Forms.ColorDialog()
        Me.FDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PDialog1 = New System.Windows.Forms.PrintDialog()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.Rs5Label10 = New System.Windows.Forms.Label()
        Me.Rs5Label11 = New System.Windows.Forms.Label()
        Me.Rs5Label12 = New System.Windows.Forms.Label()
        Me.Rs5Label13 = New System.Windows.Forms.Label()
        Me.Rs5Label14 = New System.Windows.Forms.Label()
        Me.Rs5Label15 = New System.Windows.Forms.Label()
        Me.Rs5Label16 = New System.Windows.Forms.Label()
        Me.Rs5Text10 = New System.Windows.Forms.TextBox()
        Me.Rs5Text11 = New System.Windows.Forms.TextBox()
        Me.Rs5Text12 = New System.Windows.Forms.TextBox()
        Me.Rs5Text13 = New System.Windows.Forms.TextBox()
        Me.Rs5Text14 = New System.Windows.Forms.TextBox()
        Me.Rs5Text15 = New System.Windows.Forms.TextBox()
        Me.Rs5Text16 = New System.Windows.Forms.TextBox()
        Me.FramePkgNo.SuspendLayout()
        Me.FrameRest.SuspendLayout()
        CType(Me.ChosePkBth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGd5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRs5Pi.SuspendLayout()
        Me.PanelRs2Pirc.SuspendLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRs1Pk.SuspendLayout()
        Me.FrameItemType.SuspendLayout()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(307, 151)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(37, 12)
        Me.Label117.TabIndex = 15747
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(299, 143)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(37, 12)
        Me.Label116.TabIndex = 15746
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(291, 135)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(37, 12)
        Me.Label115.TabIndex = 15745
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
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
        'TextRs5Seek
        '
        Me.TextRs5Seek.Location = New System.Drawing.Point(227, 44)
        Me.TextRs5Seek.Name = "TextRs5Seek"
        Me.TextRs5Seek.Size = New System.Drawing.Size(66, 22)
        Me.TextRs5Seek.TabIndex = 8
        Me.TextRs5Seek.Text = "TextRs5Seek"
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
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(283, 127)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(37, 12)
        Me.Label114.TabIndex = 15744
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(275, 119)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 15743
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(267, 111)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(37, 12)
        Me.Label112.TabIndex = 15742
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(259, 103)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(37, 12)
        Me.Label111.TabIndex = 15741
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'LblPkExp5
        '
        Me.LblPkExp5.AutoSize = True
        Me.LblPkExp5.Location = New System.Drawing.Point(214, 77)
        Me.LblPkExp5.Name = "LblPkExp5"
        Me.LblPkExp5.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp5.TabIndex = 15740
        Me.LblPkExp5.Text = "Label1"
        Me.LblPkExp5.Visible = False
        '
        'LblPkExp4
        '
        Me.LblPkExp4.AutoSize = True
        Me.LblPkExp4.Location = New System.Drawing.Point(206, 69)
        Me.LblPkExp4.Name = "LblPkExp4"
        Me.LblPkExp4.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp4.TabIndex = 15739
        Me.LblPkExp4.Text = "Label1"
        Me.LblPkExp4.Visible = False
        '
        'LblPkExp3
        '
        Me.LblPkExp3.AutoSize = True
        Me.LblPkExp3.Location = New System.Drawing.Point(198, 61)
        Me.LblPkExp3.Name = "LblPkExp3"
        Me.LblPkExp3.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp3.TabIndex = 15738
        Me.LblPkExp3.Text = "Label1"
        Me.LblPkExp3.Visible = False
        '
        'LblPkExp2
        '
        Me.LblPkExp2.AutoSize = True
        Me.LblPkExp2.Location = New System.Drawing.Point(190, 53)
        Me.LblPkExp2.Name = "LblPkExp2"
        Me.LblPkExp2.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp2.TabIndex = 15737
        Me.LblPkExp2.Text = "Label1"
        Me.LblPkExp2.Visible = False
        '
        'LblPkExp1
        '
        Me.LblPkExp1.AutoSize = True
        Me.LblPkExp1.Location = New System.Drawing.Point(190, 80)
        Me.LblPkExp1.Name = "LblPkExp1"
        Me.LblPkExp1.Size = New System.Drawing.Size(37, 12)
        Me.LblPkExp1.TabIndex = 15736
        Me.LblPkExp1.Text = "Label1"
        Me.LblPkExp1.Visible = False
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
        'BtnRs5Up
        '
        Me.BtnRs5Up.Location = New System.Drawing.Point(14, 51)
        Me.BtnRs5Up.Name = "BtnRs5Up"
        Me.BtnRs5Up.Size = New System.Drawing.Size(64, 22)
        Me.BtnRs5Up.TabIndex = 5
        Me.BtnRs5Up.Text = "BtnRs5Up"
        Me.BtnRs5Up.UseVisualStyleBackColor = True
        '
        'LblPkExp0
        '
        Me.LblPkExp0.AutoSize = True
        Me.LblPkExp0.Location = New System.Drawing.Point(289, 48)
        Me.LblPkExp0.Name = "LblPkExp0"
        Me.LblPkExp0.Size = New System.Drawing.Size(58, 12)
        Me.LblPkExp0.TabIndex = 15735
        Me.LblPkExp0.Text = "LblPkExp0"
        Me.LblPkExp0.Visible = False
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
        'BtnRs5Down
        '
        Me.BtnRs5Down.Location = New System.Drawing.Point(85, 51)
        Me.BtnRs5Down.Name = "BtnRs5Down"
        Me.BtnRs5Down.Size = New System.Drawing.Size(64, 22)
        Me.BtnRs5Down.TabIndex = 6
        Me.BtnRs5Down.Text = "BtnRs5Down"
        Me.BtnRs5Down.UseVisualStyleBackColor = True
        '
        'LblPkStatu
        '
        Me.LblPkStatu.AutoSize = True
        Me.LblPkStatu.Location = New System.Drawing.Point(22, 181)
        Me.LblPkStatu.Name = "LblPkStatu"
        Me.LblPkStatu.Size = New System.Drawing.Size(56, 12)
        Me.LblPkStatu.TabIndex = 15734
        Me.LblPkStatu.Text = "LblPkStatu"
        Me.LblPkStatu.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(368, 183)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(37, 12)
        Me.Label110.TabIndex = 15733
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(360, 175)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 12)
        Me.Label19.TabIndex = 15732
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(352, 167)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 12)
        Me.Label18.TabIndex = 15731
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(344, 159)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 12)
        Me.Label17.TabIndex = 15730
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(336, 151)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 15729
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(328, 143)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 12)
        Me.Label15.TabIndex = 15728
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(320, 135)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 12)
        Me.Label14.TabIndex = 15727
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(312, 127)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 12)
        Me.Label13.TabIndex = 15726
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(304, 119)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 12)
        Me.Label12.TabIndex = 15725
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(296, 111)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 12)
        Me.Label11.TabIndex = 15724
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(467, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 15723
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'LabelNowPi
        '
        Me.LabelNowPi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelNowPi.Location = New System.Drawing.Point(92, 458)
        Me.LabelNowPi.Name = "LabelNowPi"
        Me.LabelNowPi.Size = New System.Drawing.Size(80, 23)
        Me.LabelNowPi.TabIndex = 16
        Me.LabelNowPi.Text = "LabelNowPi"
        '
        'ChosePkBth
        '
        Me.ChosePkBth.Location = New System.Drawing.Point(178, 480)
        Me.ChosePkBth.Name = "ChosePkBth"
        Me.ChosePkBth.Size = New System.Drawing.Size(61, 22)
        Me.ChosePkBth.TabIndex = 14
        Me.ChosePkBth.Visible = False
        '
        'BtnMainPi
        '
        Me.BtnMainPi.Location = New System.Drawing.Point(12, 458)
        Me.BtnMainPi.Name = "BtnMainPi"
        Me.BtnMainPi.Size = New System.Drawing.Size(75, 23)
        Me.BtnMainPi.TabIndex = 13
        Me.BtnMainPi.Text = "BtnMainPi"
        Me.BtnMainPi.UseVisualStyleBackColor = True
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
        'BtnToPkg
        '
        Me.BtnToPkg.Location = New System.Drawing.Point(214, 18)
        Me.BtnToPkg.Name = "BtnToPkg"
        Me.BtnToPkg.Size = New System.Drawing.Size(63, 20)
        Me.BtnToPkg.TabIndex = 4
        Me.BtnToPkg.Text = "BtnToPkg"
        Me.BtnToPkg.UseVisualStyleBackColor = True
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
        'BtnCfmDo
        '
        Me.BtnCfmDo.Location = New System.Drawing.Point(374, 88)
        Me.BtnCfmDo.Name = "BtnCfmDo"
        Me.BtnCfmDo.Size = New System.Drawing.Size(64, 24)
        Me.BtnCfmDo.TabIndex = 15722
        Me.BtnCfmDo.Text = "BtnCfmDo"
        Me.BtnCfmDo.UseVisualStyleBackColor = True
        Me.BtnCfmDo.Visible = False
        '
        'BtnRtnToChoPi
        '
        Me.BtnRtnToChoPi.Location = New System.Drawing.Point(365, 53)
        Me.BtnRtnToChoPi.Name = "BtnRtnToChoPi"
        Me.BtnRtnToChoPi.Size = New System.Drawing.Size(81, 19)
        Me.BtnRtnToChoPi.TabIndex = 15721
        Me.BtnRtnToChoPi.Text = "BtnRtnToChoPi"
        Me.BtnRtnToChoPi.UseVisualStyleBackColor = True
        Me.BtnRtnToChoPi.Visible = False
        '
        'BtnPkAmd
        '
        Me.BtnPkAmd.Location = New System.Drawing.Point(133, 39)
        Me.BtnPkAmd.Name = "BtnPkAmd"
        Me.BtnPkAmd.Size = New System.Drawing.Size(61, 19)
        Me.BtnPkAmd.TabIndex = 15720
        Me.BtnPkAmd.Text = "BtnPkAmd"
        Me.BtnPkAmd.UseVisualStyleBackColor = True
        '
        'Text1147
        '
        Me.Text1147.Location = New System.Drawing.Point(562, 48)
        Me.Text1147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1147.Name = "Text1147"
        Me.Text1147.Size = New System.Drawing.Size(56, 22)
        Me.Text1147.TabIndex = 15719
        Me.Text1147.Text = "TextBox1"
        Me.Text1147.Visible = False
        '
        'Text177
        '
        Me.Text177.Location = New System.Drawing.Point(0, 0)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 15718
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(0, 0)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15717
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(0, 0)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15716
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(0, 0)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15715
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(0, 0)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15714
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(0, 0)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15713
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(0, 0)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15712
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(0, 0)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15711
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(0, 0)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15710
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(0, 0)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15709
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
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
        Me.PanelRs5Pi.Location = New System.Drawing.Point(310, 345)
        Me.PanelRs5Pi.Name = "PanelRs5Pi"
        Me.PanelRs5Pi.Size = New System.Drawing.Size(359, 317)
        Me.PanelRs5Pi.TabIndex = 12
        Me.PanelRs5Pi.Visible = False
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
        'LabelBth
        '
        Me.LabelBth.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelBth.Location = New System.Drawing.Point(178, 454)
        Me.LabelBth.Name = "LabelBth"
        Me.LabelBth.Size = New System.Drawing.Size(48, 23)
        Me.LabelBth.TabIndex = 15
        Me.LabelBth.Text = "LabelBth"
        Me.LabelBth.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LabelBth.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(0, 0)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15708
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(0, 0)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15707
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(0, 0)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15706
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(0, 0)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15705
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(0, 0)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15704
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(0, 0)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15703
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(0, 0)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15702
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(0, 0)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15701
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(0, 0)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15700
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(0, 0)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15699
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(0, 0)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15698
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(0, 0)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15697
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(0, 0)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15696
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(0, 0)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15695
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(0, 0)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15694
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(0, 0)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15693
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(0, 0)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15692
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(0, 0)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15691
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(0, 0)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15690
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'LabelNowPk
        '
        Me.LabelNowPk.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelNowPk.Location = New System.Drawing.Point(93, 479)
        Me.LabelNowPk.Name = "LabelNowPk"
        Me.LabelNowPk.Size = New System.Drawing.Size(80, 23)
        Me.LabelNowPk.TabIndex = 17
        Me.LabelNowPk.Text = "LabelNowPk"
        Me.LabelNowPk.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(0, 0)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15689
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(0, 0)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15688
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(224, 224)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15687
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(216, 216)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15686
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(208, 208)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15685
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(200, 200)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15684
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(192, 192)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15683
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'PanelRs2Pirc
        '
        Me.PanelRs2Pirc.Controls.Add(Me.LabelRs2Exp)
        Me.PanelRs2Pirc.Controls.Add(Me.TextRs2Seek)
        Me.PanelRs2Pirc.Controls.Add(Me.LabelRs2Seek)
        Me.PanelRs2Pirc.Controls.Add(Me.BtnRs2Down)
        Me.PanelRs2Pirc.Controls.Add(Me.BtnRs2Up)
        Me.PanelRs2Pirc.Controls.Add(Me.DGd2)
        Me.PanelRs2Pirc.Location = New System.Drawing.Point(12, 345)
        Me.PanelRs2Pirc.Name = "PanelRs2Pirc"
        Me.PanelRs2Pirc.Size = New System.Drawing.Size(290, 105)
        Me.PanelRs2Pirc.TabIndex = 21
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
        Me.BtnEnd.Location = New System.Drawing.Point(100, 510)
        Me.BtnEnd.Name = "BtnEnd"
        Me.BtnEnd.Size = New System.Drawing.Size(75, 23)
        Me.BtnEnd.TabIndex = 20
        Me.BtnEnd.Text = "BtnEnd"
        Me.BtnEnd.UseVisualStyleBackColor = True
        '
        'BtnShowPk
        '
        Me.BtnShowPk.Location = New System.Drawing.Point(25, 505)
        Me.BtnShowPk.Name = "BtnShowPk"
        Me.BtnShowPk.Size = New System.Drawing.Size(75, 23)
        Me.BtnShowPk.TabIndex = 19
        Me.BtnShowPk.Text = "BtnShowPk"
        Me.BtnShowPk.UseVisualStyleBackColor = True
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(184, 184)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15682
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(176, 176)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15681
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(168, 168)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15680
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'BtnShowPi
        '
        Me.BtnShowPi.Location = New System.Drawing.Point(15, 483)
        Me.BtnShowPi.Name = "BtnShowPi"
        Me.BtnShowPi.Size = New System.Drawing.Size(75, 23)
        Me.BtnShowPi.TabIndex = 18
        Me.BtnShowPi.Text = "BtnShowPi"
        Me.BtnShowPi.UseVisualStyleBackColor = True
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(160, 160)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15679
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(152, 152)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15678
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(144, 144)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15677
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(136, 136)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 15676
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(128, 128)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 15675
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(120, 120)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 15674
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(112, 112)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 15673
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(104, 104)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 15672
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(96, 96)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 15671
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(88, 88)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 15670
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(80, 80)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 15669
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(72, 72)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 15668
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(64, 64)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 15667
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(56, 56)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 15666
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(48, 48)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 15665
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(40, 40)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 15664
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(32, 32)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 15663
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(24, 24)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 15662
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(16, 16)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 15661
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(8, 8)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 15660
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(0, 0)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 15659
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(406, 226)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 15658
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(398, 218)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 15657
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(390, 210)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 15656
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(382, 202)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 15655
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(374, 194)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 15654
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(366, 186)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 15653
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(358, 178)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 15652
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(350, 170)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 15651
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(342, 162)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 15650
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(334, 154)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 15649
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(326, 146)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 15648
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(318, 138)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 15647
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'PanelRs1Pk
        '
        Me.PanelRs1Pk.Controls.Add(Me.Label117)
        Me.PanelRs1Pk.Controls.Add(Me.Label116)
        Me.PanelRs1Pk.Controls.Add(Me.Label115)
        Me.PanelRs1Pk.Controls.Add(Me.Label114)
        Me.PanelRs1Pk.Controls.Add(Me.Label113)
        Me.PanelRs1Pk.Controls.Add(Me.Label112)
        Me.PanelRs1Pk.Controls.Add(Me.Label111)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp5)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp4)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp3)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp2)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp1)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkExp0)
        Me.PanelRs1Pk.Controls.Add(Me.LblPkStatu)
        Me.PanelRs1Pk.Controls.Add(Me.Label110)
        Me.PanelRs1Pk.Controls.Add(Me.Label19)
        Me.PanelRs1Pk.Controls.Add(Me.Label18)
        Me.PanelRs1Pk.Controls.Add(Me.Label17)
        Me.PanelRs1Pk.Controls.Add(Me.Label16)
        Me.PanelRs1Pk.Controls.Add(Me.Label15)
        Me.PanelRs1Pk.Controls.Add(Me.Label14)
        Me.PanelRs1Pk.Controls.Add(Me.Label13)
        Me.PanelRs1Pk.Controls.Add(Me.Label12)
        Me.PanelRs1Pk.Controls.Add(Me.Label11)
        Me.PanelRs1Pk.Controls.Add(Me.Label10)
        Me.PanelRs1Pk.Controls.Add(Me.BtnCfmDo)
        Me.PanelRs1Pk.Controls.Add(Me.BtnRtnToChoPi)
        Me.PanelRs1Pk.Controls.Add(Me.BtnPkAmd)
        Me.PanelRs1Pk.Controls.Add(Me.Text1147)
        Me.PanelRs1Pk.Controls.Add(Me.Text177)
        Me.PanelRs1Pk.Controls.Add(Me.Text176)
        Me.PanelRs1Pk.Controls.Add(Me.Text175)
        Me.PanelRs1Pk.Controls.Add(Me.Text174)
        Me.PanelRs1Pk.Controls.Add(Me.Text173)
        Me.PanelRs1Pk.Controls.Add(Me.Text172)
        Me.PanelRs1Pk.Controls.Add(Me.Text171)
        Me.PanelRs1Pk.Controls.Add(Me.Text170)
        Me.PanelRs1Pk.Controls.Add(Me.Text169)
        Me.PanelRs1Pk.Controls.Add(Me.Text168)
        Me.PanelRs1Pk.Controls.Add(Me.Text167)
        Me.PanelRs1Pk.Controls.Add(Me.Text166)
        Me.PanelRs1Pk.Controls.Add(Me.Text165)
        Me.PanelRs1Pk.Controls.Add(Me.Text164)
        Me.PanelRs1Pk.Controls.Add(Me.Text163)
        Me.PanelRs1Pk.Controls.Add(Me.Text162)
        Me.PanelRs1Pk.Controls.Add(Me.Text161)
        Me.PanelRs1Pk.Controls.Add(Me.Text160)
        Me.PanelRs1Pk.Controls.Add(Me.Text159)
        Me.PanelRs1Pk.Controls.Add(Me.Text158)
        Me.PanelRs1Pk.Controls.Add(Me.Text157)
        Me.PanelRs1Pk.Controls.Add(Me.Text156)
        Me.PanelRs1Pk.Controls.Add(Me.Text155)
        Me.PanelRs1Pk.Controls.Add(Me.Text154)
        Me.PanelRs1Pk.Controls.Add(Me.Text153)
        Me.PanelRs1Pk.Controls.Add(Me.Text152)
        Me.PanelRs1Pk.Controls.Add(Me.Text151)
        Me.PanelRs1Pk.Controls.Add(Me.Text150)
        Me.PanelRs1Pk.Controls.Add(Me.Text149)
        Me.PanelRs1Pk.Controls.Add(Me.Text148)
        Me.PanelRs1Pk.Controls.Add(Me.Text147)
        Me.PanelRs1Pk.Controls.Add(Me.Text146)
        Me.PanelRs1Pk.Controls.Add(Me.Text145)
        Me.PanelRs1Pk.Controls.Add(Me.Text144)
        Me.PanelRs1Pk.Controls.Add(Me.Text143)
        Me.PanelRs1Pk.Controls.Add(Me.Text142)
        Me.PanelRs1Pk.Controls.Add(Me.Text141)
        Me.PanelRs1Pk.Controls.Add(Me.Text140)
        Me.PanelRs1Pk.Controls.Add(Me.Text139)
        Me.PanelRs1Pk.Controls.Add(Me.Text138)
        Me.PanelRs1Pk.Controls.Add(Me.Text137)
        Me.PanelRs1Pk.Controls.Add(Me.Text136)
        Me.PanelRs1Pk.Controls.Add(Me.Text135)
        Me.PanelRs1Pk.Controls.Add(Me.Text134)
        Me.PanelRs1Pk.Controls.Add(Me.Text133)
        Me.PanelRs1Pk.Controls.Add(Me.Text132)
        Me.PanelRs1Pk.Controls.Add(Me.Text131)
        Me.PanelRs1Pk.Controls.Add(Me.Text130)
        Me.PanelRs1Pk.Controls.Add(Me.Text129)
        Me.PanelRs1Pk.Controls.Add(Me.Text128)
        Me.PanelRs1Pk.Controls.Add(Me.Text127)
        Me.PanelRs1Pk.Controls.Add(Me.Text126)
        Me.PanelRs1Pk.Controls.Add(Me.Text125)
        Me.PanelRs1Pk.Controls.Add(Me.Text124)
        Me.PanelRs1Pk.Controls.Add(Me.Text123)
        Me.PanelRs1Pk.Controls.Add(Me.Text122)
        Me.PanelRs1Pk.Controls.Add(Me.Text121)
        Me.PanelRs1Pk.Controls.Add(Me.Text120)
        Me.PanelRs1Pk.Controls.Add(Me.Text119)
        Me.PanelRs1Pk.Controls.Add(Me.Text118)
        Me.PanelRs1Pk.Controls.Add(Me.Text117)
        Me.PanelRs1Pk.Controls.Add(Me.Text116)
        Me.PanelRs1Pk.Controls.Add(Me.Text115)
        Me.PanelRs1Pk.Controls.Add(Me.Text114)
        Me.PanelRs1Pk.Controls.Add(Me.Text113)
        Me.PanelRs1Pk.Controls.Add(Me.Text112)
        Me.PanelRs1Pk.Controls.Add(Me.Text111)
        Me.PanelRs1Pk.Controls.Add(Me.Text110)
        Me.PanelRs1Pk.Controls.Add(Me.Text19)
        Me.PanelRs1Pk.Controls.Add(Me.Text18)
        Me.PanelRs1Pk.Controls.Add(Me.Text17)
        Me.PanelRs1Pk.Controls.Add(Me.Text16)
        Me.PanelRs1Pk.Controls.Add(Me.Text15)
        Me.PanelRs1Pk.Controls.Add(Me.Text14)
        Me.PanelRs1Pk.Controls.Add(Me.Text13)
        Me.PanelRs1Pk.Controls.Add(Me.Text12)
        Me.PanelRs1Pk.Controls.Add(Me.Text11)
        Me.PanelRs1Pk.Controls.Add(Me.Text10)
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
        Me.PanelRs1Pk.Location = New System.Drawing.Point(12, 12)
        Me.PanelRs1Pk.Name = "PanelRs1Pk"
        Me.PanelRs1Pk.Size = New System.Drawing.Size(634, 250)
        Me.PanelRs1Pk.TabIndex = 11
        Me.PanelRs1Pk.Tag = ""
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(310, 130)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 15646
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(302, 122)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 15645
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(294, 114)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 15644
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(286, 106)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 15643
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(297, 100)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 15642
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(562, 14)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 15641
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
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
        Me.FrameItemType.Location = New System.Drawing.Point(455, 12)
        Me.FrameItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Name = "FrameItemType"
        Me.FrameItemType.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Size = New System.Drawing.Size(100, 50)
        Me.FrameItemType.TabIndex = 15640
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
        Me.BtnChRs1Size.Location = New System.Drawing.Point(481, 186)
        Me.BtnChRs1Size.Name = "BtnChRs1Size"
        Me.BtnChRs1Size.Size = New System.Drawing.Size(60, 19)
        Me.BtnChRs1Size.TabIndex = 11
        Me.BtnChRs1Size.Text = "BtnChRs1Size"
        Me.BtnChRs1Size.UseVisualStyleBackColor = True
        '
        'LabelNwGw
        '
        Me.LabelNwGw.AutoSize = True
        Me.LabelNwGw.Location = New System.Drawing.Point(486, 212)
        Me.LabelNwGw.Name = "LabelNwGw"
        Me.LabelNwGw.Size = New System.Drawing.Size(63, 12)
        Me.LabelNwGw.TabIndex = 10
        Me.LabelNwGw.Text = "LabelNwGw"
        '
        'BtnExcel
        '
        Me.BtnExcel.Location = New System.Drawing.Point(382, 12)
        Me.BtnExcel.Name = "BtnExcel"
        Me.BtnExcel.Size = New System.Drawing.Size(62, 23)
        Me.BtnExcel.TabIndex = 9
        Me.BtnExcel.Text = "BtnExcel"
        Me.BtnExcel.UseVisualStyleBackColor = True
        '
        'BtnPrt
        '
        Me.BtnPrt.Location = New System.Drawing.Point(326, 14)
        Me.BtnPrt.Name = "BtnPrt"
        Me.BtnPrt.Size = New System.Drawing.Size(50, 23)
        Me.BtnPrt.TabIndex = 8
        Me.BtnPrt.Text = "BtnPrt"
        Me.BtnPrt.UseVisualStyleBackColor = True
        '
        'BtnInsert
        '
        Me.BtnInsert.Location = New System.Drawing.Point(258, 15)
        Me.BtnInsert.Name = "BtnInsert"
        Me.BtnInsert.Size = New System.Drawing.Size(62, 23)
        Me.BtnInsert.TabIndex = 7
        Me.BtnInsert.Text = "BtnInsert"
        Me.BtnInsert.UseVisualStyleBackColor = True
        '
        'BtnPkDel
        '
        Me.BtnPkDel.Location = New System.Drawing.Point(200, 15)
        Me.BtnPkDel.Name = "BtnPkDel"
        Me.BtnPkDel.Size = New System.Drawing.Size(62, 23)
        Me.BtnPkDel.TabIndex = 6
        Me.BtnPkDel.Text = "BtnPkDel"
        Me.BtnPkDel.UseVisualStyleBackColor = True
        '
        'BtnPkAdd
        '
        Me.BtnPkAdd.Location = New System.Drawing.Point(101, 12)
        Me.BtnPkAdd.Name = "BtnPkAdd"
        Me.BtnPkAdd.Size = New System.Drawing.Size(62, 23)
        Me.BtnPkAdd.TabIndex = 5
        Me.BtnPkAdd.Text = "BtnPkadd"
        Me.BtnPkAdd.UseVisualStyleBackColor = True
        '
        'TextRs1Seek
        '
        Me.TextRs1Seek.Location = New System.Drawing.Point(558, 196)
        Me.TextRs1Seek.Name = "TextRs1Seek"
        Me.TextRs1Seek.Size = New System.Drawing.Size(70, 22)
        Me.TextRs1Seek.TabIndex = 4
        Me.TextRs1Seek.Text = "TextRs1Seek"
        '
        'LabelRs1Seek
        '
        Me.LabelRs1Seek.AutoSize = True
        Me.LabelRs1Seek.Location = New System.Drawing.Point(557, 181)
        Me.LabelRs1Seek.Name = "LabelRs1Seek"
        Me.LabelRs1Seek.Size = New System.Drawing.Size(71, 12)
        Me.LabelRs1Seek.TabIndex = 3
        Me.LabelRs1Seek.Text = "LabelRs1Seek"
        '
        'DGd1
        '
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(514, 88)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(91, 61)
        Me.DGd1.TabIndex = 2
        '
        'BtnRs1Down
        '
        Me.BtnRs1Down.Location = New System.Drawing.Point(556, 156)
        Me.BtnRs1Down.Name = "BtnRs1Down"
        Me.BtnRs1Down.Size = New System.Drawing.Size(69, 19)
        Me.BtnRs1Down.TabIndex = 1
        Me.BtnRs1Down.Text = "BtnRs1Down1"
        Me.BtnRs1Down.UseVisualStyleBackColor = True
        '
        'BtnRs1Up
        '
        Me.BtnRs1Up.Location = New System.Drawing.Point(481, 160)
        Me.BtnRs1Up.Name = "BtnRs1Up"
        Me.BtnRs1Up.Size = New System.Drawing.Size(69, 19)
        Me.BtnRs1Up.TabIndex = 0
        Me.BtnRs1Up.Text = "BtnRs1Up"
        Me.BtnRs1Up.UseVisualStyleBackColor = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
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
        'Rs5Label11
        '
        Me.Rs5Label11.AutoSize = True
        Me.Rs5Label11.Location = New System.Drawing.Point(161, 152)
        Me.Rs5Label11.Name = "Rs5Label11"
        Me.Rs5Label11.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label11.TabIndex = 31
        Me.Rs5Label11.Text = "Label1"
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
        'Rs5Label13
        '
        Me.Rs5Label13.AutoSize = True
        Me.Rs5Label13.Location = New System.Drawing.Point(177, 168)
        Me.Rs5Label13.Name = "Rs5Label13"
        Me.Rs5Label13.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label13.TabIndex = 33
        Me.Rs5Label13.Text = "Label1"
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
        'Rs5Label15
        '
        Me.Rs5Label15.AutoSize = True
        Me.Rs5Label15.Location = New System.Drawing.Point(193, 184)
        Me.Rs5Label15.Name = "Rs5Label15"
        Me.Rs5Label15.Size = New System.Drawing.Size(37, 12)
        Me.Rs5Label15.TabIndex = 35
        Me.Rs5Label15.Text = "Label1"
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
        'Rs5Text10
        '
        Me.Rs5Text10.Location = New System.Drawing.Point(265, 195)
        Me.Rs5Text10.Name = "Rs5Text10"
        Me.Rs5Text10.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text10.TabIndex = 37
        Me.Rs5Text10.Text = "Rs5Text10"
        Me.Rs5Text10.Visible = False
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
        'Rs5Text12
        '
        Me.Rs5Text12.Location = New System.Drawing.Point(155, 155)
        Me.Rs5Text12.Name = "Rs5Text12"
        Me.Rs5Text12.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text12.TabIndex = 39
        Me.Rs5Text12.Text = "TextBox1"
        Me.Rs5Text12.Visible = False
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
        'Rs5Text14
        '
        Me.Rs5Text14.Location = New System.Drawing.Point(171, 171)
        Me.Rs5Text14.Name = "Rs5Text14"
        Me.Rs5Text14.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text14.TabIndex = 41
        Me.Rs5Text14.Text = "TextBox1"
        Me.Rs5Text14.Visible = False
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
        'Rs5Text16
        '
        Me.Rs5Text16.Location = New System.Drawing.Point(187, 187)
        Me.Rs5Text16.Name = "Rs5Text16"
        Me.Rs5Text16.Size = New System.Drawing.Size(65, 22)
        Me.Rs5Text16.TabIndex = 43
        Me.Rs5Text16.Text = "TextBox1"
        Me.Rs5Text16.Visible = False
        '
        'PkFromPi2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 661)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelNowPi)
        Me.Controls.Add(Me.ChosePkBth)
        Me.Controls.Add(Me.BtnMainPi)
        Me.Controls.Add(Me.PanelRs5Pi)
        Me.Controls.Add(Me.LabelBth)
        Me.Controls.Add(Me.LabelNowPk)
        Me.Controls.Add(Me.PanelRs2Pirc)
        Me.Controls.Add(Me.BtnEnd)
        Me.Controls.Add(Me.BtnShowPk)
        Me.Controls.Add(Me.BtnShowPi)
        Me.Controls.Add(Me.PanelRs1Pk)
        Me.Name = "PkFromPi2"
        Me.Text = "PkFromPi2"
        Me.FramePkgNo.ResumeLayout(False)
        Me.FramePkgNo.PerformLayout()
        Me.FrameRest.ResumeLayout(False)
        Me.FrameRest.PerformLayout()
        CType(Me.ChosePkBth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGd5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRs5Pi.ResumeLayout(False)
        Me.PanelRs5Pi.PerformLayout()
        Me.PanelRs2Pirc.ResumeLayout(False)
        Me.PanelRs2Pirc.PerformLayout()
        CType(Me.DGd2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelRs1Pk.ResumeLayout(False)
        Me.PanelRs1Pk.PerformLayout()
        Me.FrameItemType.ResumeLayout(False)
        Me.FrameItemType.PerformLayout()
        CType(Me.DGd1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
