Partial Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(343, 346)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 14842
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(454, 164)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 14841
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'DGd9
        '
        Me.DGd9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd9.Location = New System.Drawing.Point(51, 441)
        Me.DGd9.Name = "DGd9"
        Me.DGd9.RowTemplate.Height = 24
        Me.DGd9.Size = New System.Drawing.Size(45, 47)
        Me.DGd9.TabIndex = 14840
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(-2, 438)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 14839
        Me.DGd1.Visible = False
        '
        'FrameStdPk
        '
        Me.FrameStdPk.Controls.Add(Me.OptNoStd)
        Me.FrameStdPk.Controls.Add(Me.OptStdPk)
        Me.FrameStdPk.Location = New System.Drawing.Point(324, 549)
        Me.FrameStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Name = "FrameStdPk"
        Me.FrameStdPk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Size = New System.Drawing.Size(109, 45)
        Me.FrameStdPk.TabIndex = 15666
        Me.FrameStdPk.TabStop = False
        Me.FrameStdPk.Text = "FrameStkPk"
        Me.FrameStdPk.Visible = False
        '
        'FrameDelivery
        '
        Me.FrameDelivery.Controls.Add(Me.OptWhouse)
        Me.FrameDelivery.Controls.Add(Me.OptFcty)
        Me.FrameDelivery.Location = New System.Drawing.Point(325, 494)
        Me.FrameDelivery.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Name = "FrameDelivery"
        Me.FrameDelivery.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Size = New System.Drawing.Size(100, 45)
        Me.FrameDelivery.TabIndex = 15665
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        '
        'CmdItemType
        '
        Me.CmdItemType.Location = New System.Drawing.Point(161, 407)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 15664
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        '
        'CmdMea1
        '
        Me.CmdMea1.Location = New System.Drawing.Point(493, 495)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 15663
        Me.CmdMea1.Text = "Button1"
        Me.CmdMea1.UseVisualStyleBackColor = True
        Me.CmdMea1.Visible = False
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
        Me.FrameItemType.Location = New System.Drawing.Point(205, 434)
        Me.FrameItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Name = "FrameItemType"
        Me.FrameItemType.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Size = New System.Drawing.Size(100, 50)
        Me.FrameItemType.TabIndex = 15661
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        '
        'CmdMea0
        '
        Me.CmdMea0.Location = New System.Drawing.Point(154, 379)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 15662
        Me.CmdMea0.Text = "CmdMea0"
        Me.CmdMea0.UseVisualStyleBackColor = True
        Me.CmdMea0.Visible = False
        '
        'FramDept
        '
        Me.FramDept.Controls.Add(Me.OptDpt10)
        Me.FramDept.Controls.Add(Me.OptDpt9)
        Me.FramDept.Controls.Add(Me.OptDpt8)
        Me.FramDept.Controls.Add(Me.OptDpt7)
        Me.FramDept.Controls.Add(Me.OptDpt6)
        Me.FramDept.Controls.Add(Me.OptDpt5)
        Me.FramDept.Controls.Add(Me.OptDpt4)
        Me.FramDept.Controls.Add(Me.OptDpt3)
        Me.FramDept.Controls.Add(Me.OptDpt2)
        Me.FramDept.Controls.Add(Me.OptDpt1)
        Me.FramDept.Controls.Add(Me.OptDpt0)
        Me.FramDept.Location = New System.Drawing.Point(204, 491)
        Me.FramDept.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDept.Name = "FramDept"
        Me.FramDept.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDept.Size = New System.Drawing.Size(107, 66)
        Me.FramDept.TabIndex = 15660
        Me.FramDept.TabStop = False
        Me.FramDept.Text = "FramDept"
        Me.FramDept.Visible = False
        '
        'OptDpt7
        '
        Me.OptDpt7.AutoSize = True
        Me.OptDpt7.Location = New System.Drawing.Point(11, 35)
        Me.OptDpt7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt7.Name = "OptDpt7"
        Me.OptDpt7.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt7.TabIndex = 7
        Me.OptDpt7.TabStop = True
        Me.OptDpt7.Text = "RadioButton1"
        Me.OptDpt7.UseVisualStyleBackColor = True
        Me.OptDpt7.Visible = False
        '
        'OptDpt6
        '
        Me.OptDpt6.AutoSize = True
        Me.OptDpt6.Location = New System.Drawing.Point(12, 37)
        Me.OptDpt6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt6.Name = "OptDpt6"
        Me.OptDpt6.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt6.TabIndex = 6
        Me.OptDpt6.TabStop = True
        Me.OptDpt6.Text = "RadioButton1"
        Me.OptDpt6.UseVisualStyleBackColor = True
        Me.OptDpt6.Visible = False
        '
        'OptDpt5
        '
        Me.OptDpt5.AutoSize = True
        Me.OptDpt5.Location = New System.Drawing.Point(22, 41)
        Me.OptDpt5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt5.Name = "OptDpt5"
        Me.OptDpt5.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt5.TabIndex = 5
        Me.OptDpt5.TabStop = True
        Me.OptDpt5.Text = "RadioButton1"
        Me.OptDpt5.UseVisualStyleBackColor = True
        Me.OptDpt5.Visible = False
        '
        'OptDpt4
        '
        Me.OptDpt4.AutoSize = True
        Me.OptDpt4.Location = New System.Drawing.Point(14, 33)
        Me.OptDpt4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt4.Name = "OptDpt4"
        Me.OptDpt4.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt4.TabIndex = 4
        Me.OptDpt4.TabStop = True
        Me.OptDpt4.Text = "RadioButton1"
        Me.OptDpt4.UseVisualStyleBackColor = True
        Me.OptDpt4.Visible = False
        '
        'OptDpt3
        '
        Me.OptDpt3.AutoSize = True
        Me.OptDpt3.Location = New System.Drawing.Point(6, 25)
        Me.OptDpt3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt3.Name = "OptDpt3"
        Me.OptDpt3.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt3.TabIndex = 3
        Me.OptDpt3.TabStop = True
        Me.OptDpt3.Text = "RadioButton1"
        Me.OptDpt3.UseVisualStyleBackColor = True
        Me.OptDpt3.Visible = False
        '
        'OptDpt2
        '
        Me.OptDpt2.AutoSize = True
        Me.OptDpt2.Location = New System.Drawing.Point(8, 37)
        Me.OptDpt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt2.Name = "OptDpt2"
        Me.OptDpt2.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt2.TabIndex = 2
        Me.OptDpt2.TabStop = True
        Me.OptDpt2.Text = "RadioButton1"
        Me.OptDpt2.UseVisualStyleBackColor = True
        Me.OptDpt2.Visible = False
        '
        'Cmd25
        '
        Me.Cmd25.Location = New System.Drawing.Point(378, 379)
        Me.Cmd25.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(51, 20)
        Me.Cmd25.TabIndex = 15659
        Me.Cmd25.Text = "Button1"
        Me.Cmd25.UseVisualStyleBackColor = True
        Me.Cmd25.Visible = False
        '
        'Cmd24
        '
        Me.Cmd24.Location = New System.Drawing.Point(370, 371)
        Me.Cmd24.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd24.Name = "Cmd24"
        Me.Cmd24.Size = New System.Drawing.Size(51, 20)
        Me.Cmd24.TabIndex = 15658
        Me.Cmd24.Text = "Button1"
        Me.Cmd24.UseVisualStyleBackColor = True
        Me.Cmd24.Visible = False
        '
        'FramPage
        '
        Me.FramPage.Controls.Add(Me.OptPage2)
        Me.FramPage.Controls.Add(Me.OptPage1)
        Me.FramPage.Controls.Add(Me.OptPage0)
        Me.FramPage.Location = New System.Drawing.Point(531, 266)
        Me.FramPage.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPage.Name = "FramPage"
        Me.FramPage.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPage.Size = New System.Drawing.Size(92, 45)
        Me.FramPage.TabIndex = 15643
        Me.FramPage.TabStop = False
        Me.FramPage.Text = "FramPage"
        Me.FramPage.Visible = False
        '
        'OptPage2
        '
        Me.OptPage2.AutoSize = True
        Me.OptPage2.Location = New System.Drawing.Point(-1, 30)
        Me.OptPage2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPage2.Name = "OptPage2"
        Me.OptPage2.Size = New System.Drawing.Size(95, 16)
        Me.OptPage2.TabIndex = 2
        Me.OptPage2.TabStop = True
        Me.OptPage2.Text = "RadioButton1"
        Me.OptPage2.UseVisualStyleBackColor = True
        Me.OptPage2.Visible = False
        '
        'OptPage1
        '
        Me.OptPage1.AutoSize = True
        Me.OptPage1.Location = New System.Drawing.Point(0, 27)
        Me.OptPage1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPage1.Name = "OptPage1"
        Me.OptPage1.Size = New System.Drawing.Size(95, 16)
        Me.OptPage1.TabIndex = 1
        Me.OptPage1.TabStop = True
        Me.OptPage1.Text = "RadioButton1"
        Me.OptPage1.UseVisualStyleBackColor = True
        Me.OptPage1.Visible = False
        '
        'OptPage0
        '
        Me.OptPage0.AutoSize = True
        Me.OptPage0.Location = New System.Drawing.Point(24, 15)
        Me.OptPage0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPage0.Name = "OptPage0"
        Me.OptPage0.Size = New System.Drawing.Size(71, 16)
        Me.OptPage0.TabIndex = 0
        Me.OptPage0.TabStop = True
        Me.OptPage0.Text = "OptPage0"
        Me.OptPage0.UseVisualStyleBackColor = True
        Me.OptPage0.Visible = False
        '
        'FramOmk
        '
        Me.FramOmk.Controls.Add(Me.OptOmk2)
        Me.FramOmk.Controls.Add(Me.OptOmk1)
        Me.FramOmk.Location = New System.Drawing.Point(531, 220)
        Me.FramOmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Name = "FramOmk"
        Me.FramOmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Size = New System.Drawing.Size(86, 46)
        Me.FramOmk.TabIndex = 15642
        Me.FramOmk.TabStop = False
        Me.FramOmk.Text = "FramOmk"
        Me.FramOmk.Visible = False
        '
        'OptOmk2
        '
        Me.OptOmk2.AutoSize = True
        Me.OptOmk2.Location = New System.Drawing.Point(-6, 25)
        Me.OptOmk2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptOmk2.Name = "OptOmk2"
        Me.OptOmk2.Size = New System.Drawing.Size(95, 16)
        Me.OptOmk2.TabIndex = 1
        Me.OptOmk2.TabStop = True
        Me.OptOmk2.Text = "RadioButton1"
        Me.OptOmk2.UseVisualStyleBackColor = True
        Me.OptOmk2.Visible = False
        '
        'OptOmk1
        '
        Me.OptOmk1.AutoSize = True
        Me.OptOmk1.Location = New System.Drawing.Point(20, 15)
        Me.OptOmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptOmk1.Name = "OptOmk1"
        Me.OptOmk1.Size = New System.Drawing.Size(65, 16)
        Me.OptOmk1.TabIndex = 0
        Me.OptOmk1.TabStop = True
        Me.OptOmk1.Text = "OptOmk1"
        Me.OptOmk1.UseVisualStyleBackColor = True
        Me.OptOmk1.Visible = False
        '
        'FramSign
        '
        Me.FramSign.Controls.Add(Me.OptSign1)
        Me.FramSign.Controls.Add(Me.OptSign0)
        Me.FramSign.Location = New System.Drawing.Point(534, 374)
        Me.FramSign.Margin = New System.Windows.Forms.Padding(0)
        Me.FramSign.Name = "FramSign"
        Me.FramSign.Padding = New System.Windows.Forms.Padding(0)
        Me.FramSign.Size = New System.Drawing.Size(97, 44)
        Me.FramSign.TabIndex = 15649
        Me.FramSign.TabStop = False
        Me.FramSign.Text = "FramSign"
        Me.FramSign.Visible = False
        '
        'OptSign1
        '
        Me.OptSign1.AutoSize = True
        Me.OptSign1.Location = New System.Drawing.Point(-1, 26)
        Me.OptSign1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptSign1.Name = "OptSign1"
        Me.OptSign1.Size = New System.Drawing.Size(95, 16)
        Me.OptSign1.TabIndex = 1
        Me.OptSign1.TabStop = True
        Me.OptSign1.Text = "RadioButton1"
        Me.OptSign1.UseVisualStyleBackColor = True
        Me.OptSign1.Visible = False
        '
        'OptSign0
        '
        Me.OptSign0.AutoSize = True
        Me.OptSign0.Location = New System.Drawing.Point(15, 15)
        Me.OptSign0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptSign0.Name = "OptSign0"
        Me.OptSign0.Size = New System.Drawing.Size(71, 16)
        Me.OptSign0.TabIndex = 0
        Me.OptSign0.TabStop = True
        Me.OptSign0.Text = "OptSign0"
        Me.OptSign0.UseVisualStyleBackColor = True
        Me.OptSign0.Visible = False
        '
        'FramPrtKind
        '
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind2)
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind1)
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind0)
        Me.FramPrtKind.Location = New System.Drawing.Point(641, 322)
        Me.FramPrtKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPrtKind.Name = "FramPrtKind"
        Me.FramPrtKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPrtKind.Size = New System.Drawing.Size(95, 44)
        Me.FramPrtKind.TabIndex = 15648
        Me.FramPrtKind.TabStop = False
        Me.FramPrtKind.Text = "FramPrtKind"
        Me.FramPrtKind.Visible = False
        '
        'OptPrtKind2
        '
        Me.OptPrtKind2.AutoSize = True
        Me.OptPrtKind2.Location = New System.Drawing.Point(-2, 30)
        Me.OptPrtKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind2.Name = "OptPrtKind2"
        Me.OptPrtKind2.Size = New System.Drawing.Size(95, 16)
        Me.OptPrtKind2.TabIndex = 2
        Me.OptPrtKind2.TabStop = True
        Me.OptPrtKind2.Text = "RadioButton1"
        Me.OptPrtKind2.UseVisualStyleBackColor = True
        Me.OptPrtKind2.Visible = False
        '
        'OptPrtKind1
        '
        Me.OptPrtKind1.AutoSize = True
        Me.OptPrtKind1.Location = New System.Drawing.Point(0, 27)
        Me.OptPrtKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind1.Name = "OptPrtKind1"
        Me.OptPrtKind1.Size = New System.Drawing.Size(95, 16)
        Me.OptPrtKind1.TabIndex = 1
        Me.OptPrtKind1.TabStop = True
        Me.OptPrtKind1.Text = "RadioButton1"
        Me.OptPrtKind1.UseVisualStyleBackColor = True
        Me.OptPrtKind1.Visible = False
        '
        'OptPrtKind0
        '
        Me.OptPrtKind0.AutoSize = True
        Me.OptPrtKind0.Location = New System.Drawing.Point(-1, 14)
        Me.OptPrtKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind0.Name = "OptPrtKind0"
        Me.OptPrtKind0.Size = New System.Drawing.Size(89, 16)
        Me.OptPrtKind0.TabIndex = 0
        Me.OptPrtKind0.TabStop = True
        Me.OptPrtKind0.Text = "OptPrtKind0"
        Me.OptPrtKind0.UseVisualStyleBackColor = True
        Me.OptPrtKind0.Visible = False
        '
        'FramWord
        '
        Me.FramWord.Controls.Add(Me.OptWord5)
        Me.FramWord.Controls.Add(Me.OptWord4)
        Me.FramWord.Controls.Add(Me.OptWord3)
        Me.FramWord.Controls.Add(Me.OptWord2)
        Me.FramWord.Controls.Add(Me.OptWord1)
        Me.FramWord.Controls.Add(Me.OptWord0)
        Me.FramWord.Location = New System.Drawing.Point(532, 316)
        Me.FramWord.Margin = New System.Windows.Forms.Padding(0)
        Me.FramWord.Name = "FramWord"
        Me.FramWord.Padding = New System.Windows.Forms.Padding(0)
        Me.FramWord.Size = New System.Drawing.Size(100, 49)
        Me.FramWord.TabIndex = 15647
        Me.FramWord.TabStop = False
        Me.FramWord.Text = "FramWord"
        Me.FramWord.Visible = False
        '
        'OptWord5
        '
        Me.OptWord5.AutoSize = True
        Me.OptWord5.Location = New System.Drawing.Point(5, 33)
        Me.OptWord5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord5.Name = "OptWord5"
        Me.OptWord5.Size = New System.Drawing.Size(95, 16)
        Me.OptWord5.TabIndex = 5
        Me.OptWord5.TabStop = True
        Me.OptWord5.Text = "RadioButton1"
        Me.OptWord5.UseVisualStyleBackColor = True
        Me.OptWord5.Visible = False
        '
        'OptWord4
        '
        Me.OptWord4.AutoSize = True
        Me.OptWord4.Location = New System.Drawing.Point(3, 27)
        Me.OptWord4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord4.Name = "OptWord4"
        Me.OptWord4.Size = New System.Drawing.Size(95, 16)
        Me.OptWord4.TabIndex = 4
        Me.OptWord4.TabStop = True
        Me.OptWord4.Text = "RadioButton1"
        Me.OptWord4.UseVisualStyleBackColor = True
        Me.OptWord4.Visible = False
        '
        'OptWord3
        '
        Me.OptWord3.AutoSize = True
        Me.OptWord3.Location = New System.Drawing.Point(4, 27)
        Me.OptWord3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord3.Name = "OptWord3"
        Me.OptWord3.Size = New System.Drawing.Size(95, 16)
        Me.OptWord3.TabIndex = 3
        Me.OptWord3.TabStop = True
        Me.OptWord3.Text = "RadioButton1"
        Me.OptWord3.UseVisualStyleBackColor = True
        Me.OptWord3.Visible = False
        '
        'OptWord2
        '
        Me.OptWord2.AutoSize = True
        Me.OptWord2.Location = New System.Drawing.Point(3, 31)
        Me.OptWord2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord2.Name = "OptWord2"
        Me.OptWord2.Size = New System.Drawing.Size(95, 16)
        Me.OptWord2.TabIndex = 2
        Me.OptWord2.TabStop = True
        Me.OptWord2.Text = "RadioButton1"
        Me.OptWord2.UseVisualStyleBackColor = True
        Me.OptWord2.Visible = False
        '
        'OptWord1
        '
        Me.OptWord1.AutoSize = True
        Me.OptWord1.Location = New System.Drawing.Point(2, 29)
        Me.OptWord1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord1.Name = "OptWord1"
        Me.OptWord1.Size = New System.Drawing.Size(95, 16)
        Me.OptWord1.TabIndex = 1
        Me.OptWord1.TabStop = True
        Me.OptWord1.Text = "RadioButton1"
        Me.OptWord1.UseVisualStyleBackColor = True
        Me.OptWord1.Visible = False
        '
        'OptWord0
        '
        Me.OptWord0.AutoSize = True
        Me.OptWord0.Location = New System.Drawing.Point(30, 13)
        Me.OptWord0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord0.Name = "OptWord0"
        Me.OptWord0.Size = New System.Drawing.Size(71, 16)
        Me.OptWord0.TabIndex = 0
        Me.OptWord0.TabStop = True
        Me.OptWord0.Text = "OptWord0"
        Me.OptWord0.UseVisualStyleBackColor = True
        Me.OptWord0.Visible = False
        '
        'FramPaper
        '
        Me.FramPaper.Controls.Add(Me.OptPaper1)
        Me.FramPaper.Controls.Add(Me.OptPaper0)
        Me.FramPaper.Location = New System.Drawing.Point(629, 278)
        Me.FramPaper.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPaper.Name = "FramPaper"
        Me.FramPaper.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPaper.Size = New System.Drawing.Size(99, 41)
        Me.FramPaper.TabIndex = 15646
        Me.FramPaper.TabStop = False
        Me.FramPaper.Text = "FramPaper"
        Me.FramPaper.Visible = False
        '
        'OptPaper1
        '
        Me.OptPaper1.AutoSize = True
        Me.OptPaper1.Location = New System.Drawing.Point(2, 22)
        Me.OptPaper1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPaper1.Name = "OptPaper1"
        Me.OptPaper1.Size = New System.Drawing.Size(95, 16)
        Me.OptPaper1.TabIndex = 8329
        Me.OptPaper1.TabStop = True
        Me.OptPaper1.Text = "RadioButton1"
        Me.OptPaper1.UseVisualStyleBackColor = True
        Me.OptPaper1.Visible = False
        '
        'OptPaper0
        '
        Me.OptPaper0.AutoSize = True
        Me.OptPaper0.Location = New System.Drawing.Point(17, 9)
        Me.OptPaper0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPaper0.Name = "OptPaper0"
        Me.OptPaper0.Size = New System.Drawing.Size(77, 16)
        Me.OptPaper0.TabIndex = 0
        Me.OptPaper0.TabStop = True
        Me.OptPaper0.Text = "OptPaper0"
        Me.OptPaper0.UseVisualStyleBackColor = True
        Me.OptPaper0.Visible = False
        '
        'FramDocKind
        '
        Me.FramDocKind.Controls.Add(Me.OptDocKind20)
        Me.FramDocKind.Controls.Add(Me.OptDocKind19)
        Me.FramDocKind.Controls.Add(Me.OptDocKind18)
        Me.FramDocKind.Controls.Add(Me.OptDocKind17)
        Me.FramDocKind.Controls.Add(Me.OptDocKind16)
        Me.FramDocKind.Controls.Add(Me.OptDocKind15)
        Me.FramDocKind.Controls.Add(Me.OptDocKind14)
        Me.FramDocKind.Controls.Add(Me.OptDocKind13)
        Me.FramDocKind.Controls.Add(Me.OptDocKind12)
        Me.FramDocKind.Controls.Add(Me.OptDocKind11)
        Me.FramDocKind.Controls.Add(Me.OptDocKind10)
        Me.FramDocKind.Controls.Add(Me.OptDocKind9)
        Me.FramDocKind.Controls.Add(Me.OptDocKind8)
        Me.FramDocKind.Controls.Add(Me.OptDocKind7)
        Me.FramDocKind.Controls.Add(Me.OptDocKind6)
        Me.FramDocKind.Controls.Add(Me.OptDocKind5)
        Me.FramDocKind.Controls.Add(Me.OptDocKind4)
        Me.FramDocKind.Controls.Add(Me.OptDocKind3)
        Me.FramDocKind.Controls.Add(Me.OptDocKind2)
        Me.FramDocKind.Controls.Add(Me.OptDocKind1)
        Me.FramDocKind.Controls.Add(Me.OptDocKind0)
        Me.FramDocKind.Location = New System.Drawing.Point(-1, 252)
        Me.FramDocKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDocKind.Name = "FramDocKind"
        Me.FramDocKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDocKind.Size = New System.Drawing.Size(147, 83)
        Me.FramDocKind.TabIndex = 15645
        Me.FramDocKind.TabStop = False
        Me.FramDocKind.Text = "FramDocKind"
        Me.FramDocKind.Visible = False
        '
        'OptDocKind20
        '
        Me.OptDocKind20.AutoSize = True
        Me.OptDocKind20.Location = New System.Drawing.Point(16, 51)
        Me.OptDocKind20.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind20.Name = "OptDocKind20"
        Me.OptDocKind20.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind20.TabIndex = 8348
        Me.OptDocKind20.TabStop = True
        Me.OptDocKind20.Text = "RadioButton1"
        Me.OptDocKind20.UseVisualStyleBackColor = True
        Me.OptDocKind20.Visible = False
        '
        'OptDocKind19
        '
        Me.OptDocKind19.AutoSize = True
        Me.OptDocKind19.Location = New System.Drawing.Point(7, 55)
        Me.OptDocKind19.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind19.Name = "OptDocKind19"
        Me.OptDocKind19.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind19.TabIndex = 8347
        Me.OptDocKind19.TabStop = True
        Me.OptDocKind19.Text = "RadioButton1"
        Me.OptDocKind19.UseVisualStyleBackColor = True
        Me.OptDocKind19.Visible = False
        '
        'OptDocKind18
        '
        Me.OptDocKind18.AutoSize = True
        Me.OptDocKind18.Location = New System.Drawing.Point(9, 52)
        Me.OptDocKind18.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind18.Name = "OptDocKind18"
        Me.OptDocKind18.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind18.TabIndex = 8346
        Me.OptDocKind18.TabStop = True
        Me.OptDocKind18.Text = "RadioButton1"
        Me.OptDocKind18.UseVisualStyleBackColor = True
        Me.OptDocKind18.Visible = False
        '
        'OptDocKind17
        '
        Me.OptDocKind17.AutoSize = True
        Me.OptDocKind17.Location = New System.Drawing.Point(6, 59)
        Me.OptDocKind17.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind17.Name = "OptDocKind17"
        Me.OptDocKind17.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind17.TabIndex = 8345
        Me.OptDocKind17.TabStop = True
        Me.OptDocKind17.Text = "RadioButton1"
        Me.OptDocKind17.UseVisualStyleBackColor = True
        Me.OptDocKind17.Visible = False
        '
        'OptDocKind16
        '
        Me.OptDocKind16.AutoSize = True
        Me.OptDocKind16.Location = New System.Drawing.Point(72, 72)
        Me.OptDocKind16.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind16.Name = "OptDocKind16"
        Me.OptDocKind16.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind16.TabIndex = 8344
        Me.OptDocKind16.TabStop = True
        Me.OptDocKind16.Text = "RadioButton1"
        Me.OptDocKind16.UseVisualStyleBackColor = True
        Me.OptDocKind16.Visible = False
        '
        'OptDocKind15
        '
        Me.OptDocKind15.AutoSize = True
        Me.OptDocKind15.Location = New System.Drawing.Point(64, 64)
        Me.OptDocKind15.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind15.Name = "OptDocKind15"
        Me.OptDocKind15.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind15.TabIndex = 8343
        Me.OptDocKind15.TabStop = True
        Me.OptDocKind15.Text = "RadioButton1"
        Me.OptDocKind15.UseVisualStyleBackColor = True
        Me.OptDocKind15.Visible = False
        '
        'OptDocKind14
        '
        Me.OptDocKind14.AutoSize = True
        Me.OptDocKind14.Location = New System.Drawing.Point(56, 56)
        Me.OptDocKind14.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind14.Name = "OptDocKind14"
        Me.OptDocKind14.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind14.TabIndex = 8342
        Me.OptDocKind14.TabStop = True
        Me.OptDocKind14.Text = "RadioButton1"
        Me.OptDocKind14.UseVisualStyleBackColor = True
        Me.OptDocKind14.Visible = False
        '
        'OptDocKind13
        '
        Me.OptDocKind13.AutoSize = True
        Me.OptDocKind13.Location = New System.Drawing.Point(48, 48)
        Me.OptDocKind13.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind13.Name = "OptDocKind13"
        Me.OptDocKind13.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind13.TabIndex = 8341
        Me.OptDocKind13.TabStop = True
        Me.OptDocKind13.Text = "RadioButton1"
        Me.OptDocKind13.UseVisualStyleBackColor = True
        Me.OptDocKind13.Visible = False
        '
        'OptDocKind12
        '
        Me.OptDocKind12.AutoSize = True
        Me.OptDocKind12.Location = New System.Drawing.Point(40, 40)
        Me.OptDocKind12.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind12.Name = "OptDocKind12"
        Me.OptDocKind12.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind12.TabIndex = 8340
        Me.OptDocKind12.TabStop = True
        Me.OptDocKind12.Text = "RadioButton1"
        Me.OptDocKind12.UseVisualStyleBackColor = True
        Me.OptDocKind12.Visible = False
        '
        'OptDocKind11
        '
        Me.OptDocKind11.AutoSize = True
        Me.OptDocKind11.Location = New System.Drawing.Point(32, 32)
        Me.OptDocKind11.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind11.Name = "OptDocKind11"
        Me.OptDocKind11.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind11.TabIndex = 8339
        Me.OptDocKind11.TabStop = True
        Me.OptDocKind11.Text = "RadioButton1"
        Me.OptDocKind11.UseVisualStyleBackColor = True
        Me.OptDocKind11.Visible = False
        '
        'OptDocKind10
        '
        Me.OptDocKind10.AutoSize = True
        Me.OptDocKind10.Location = New System.Drawing.Point(24, 24)
        Me.OptDocKind10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind10.Name = "OptDocKind10"
        Me.OptDocKind10.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind10.TabIndex = 8338
        Me.OptDocKind10.TabStop = True
        Me.OptDocKind10.Text = "RadioButton1"
        Me.OptDocKind10.UseVisualStyleBackColor = True
        Me.OptDocKind10.Visible = False
        '
        'OptDocKind9
        '
        Me.OptDocKind9.AutoSize = True
        Me.OptDocKind9.Location = New System.Drawing.Point(24, 60)
        Me.OptDocKind9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind9.Name = "OptDocKind9"
        Me.OptDocKind9.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind9.TabIndex = 8337
        Me.OptDocKind9.TabStop = True
        Me.OptDocKind9.Text = "RadioButton1"
        Me.OptDocKind9.UseVisualStyleBackColor = True
        Me.OptDocKind9.Visible = False
        '
        'OptDocKind8
        '
        Me.OptDocKind8.AutoSize = True
        Me.OptDocKind8.Location = New System.Drawing.Point(11, 55)
        Me.OptDocKind8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind8.Name = "OptDocKind8"
        Me.OptDocKind8.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind8.TabIndex = 8336
        Me.OptDocKind8.TabStop = True
        Me.OptDocKind8.Text = "RadioButton1"
        Me.OptDocKind8.UseVisualStyleBackColor = True
        Me.OptDocKind8.Visible = False
        '
        'OptDocKind7
        '
        Me.OptDocKind7.AutoSize = True
        Me.OptDocKind7.Location = New System.Drawing.Point(6, 55)
        Me.OptDocKind7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind7.Name = "OptDocKind7"
        Me.OptDocKind7.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind7.TabIndex = 8335
        Me.OptDocKind7.TabStop = True
        Me.OptDocKind7.Text = "RadioButton1"
        Me.OptDocKind7.UseVisualStyleBackColor = True
        Me.OptDocKind7.Visible = False
        '
        'OptDocKind6
        '
        Me.OptDocKind6.AutoSize = True
        Me.OptDocKind6.Location = New System.Drawing.Point(66, 73)
        Me.OptDocKind6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind6.Name = "OptDocKind6"
        Me.OptDocKind6.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind6.TabIndex = 8334
        Me.OptDocKind6.TabStop = True
        Me.OptDocKind6.Text = "RadioButton1"
        Me.OptDocKind6.UseVisualStyleBackColor = True
        Me.OptDocKind6.Visible = False
        '
        'OptDocKind5
        '
        Me.OptDocKind5.AutoSize = True
        Me.OptDocKind5.Location = New System.Drawing.Point(58, 65)
        Me.OptDocKind5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind5.Name = "OptDocKind5"
        Me.OptDocKind5.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind5.TabIndex = 8333
        Me.OptDocKind5.TabStop = True
        Me.OptDocKind5.Text = "RadioButton1"
        Me.OptDocKind5.UseVisualStyleBackColor = True
        Me.OptDocKind5.Visible = False
        '
        'OptDocKind4
        '
        Me.OptDocKind4.AutoSize = True
        Me.OptDocKind4.Location = New System.Drawing.Point(50, 57)
        Me.OptDocKind4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind4.Name = "OptDocKind4"
        Me.OptDocKind4.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind4.TabIndex = 8332
        Me.OptDocKind4.TabStop = True
        Me.OptDocKind4.Text = "RadioButton1"
        Me.OptDocKind4.UseVisualStyleBackColor = True
        Me.OptDocKind4.Visible = False
        '
        'OptDocKind3
        '
        Me.OptDocKind3.AutoSize = True
        Me.OptDocKind3.Location = New System.Drawing.Point(42, 49)
        Me.OptDocKind3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind3.Name = "OptDocKind3"
        Me.OptDocKind3.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind3.TabIndex = 8331
        Me.OptDocKind3.TabStop = True
        Me.OptDocKind3.Text = "RadioButton1"
        Me.OptDocKind3.UseVisualStyleBackColor = True
        Me.OptDocKind3.Visible = False
        '
        'OptDocKind2
        '
        Me.OptDocKind2.AutoSize = True
        Me.OptDocKind2.Location = New System.Drawing.Point(34, 41)
        Me.OptDocKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind2.Name = "OptDocKind2"
        Me.OptDocKind2.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind2.TabIndex = 8330
        Me.OptDocKind2.TabStop = True
        Me.OptDocKind2.Text = "RadioButton1"
        Me.OptDocKind2.UseVisualStyleBackColor = True
        Me.OptDocKind2.Visible = False
        '
        'OptDocKind1
        '
        Me.OptDocKind1.AutoSize = True
        Me.OptDocKind1.Location = New System.Drawing.Point(26, 33)
        Me.OptDocKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind1.Name = "OptDocKind1"
        Me.OptDocKind1.Size = New System.Drawing.Size(95, 16)
        Me.OptDocKind1.TabIndex = 8329
        Me.OptDocKind1.TabStop = True
        Me.OptDocKind1.Text = "RadioButton1"
        Me.OptDocKind1.UseVisualStyleBackColor = True
        Me.OptDocKind1.Visible = False
        '
        'OptDocKind0
        '
        Me.OptDocKind0.AutoSize = True
        Me.OptDocKind0.Location = New System.Drawing.Point(63, 12)
        Me.OptDocKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind0.Name = "OptDocKind0"
        Me.OptDocKind0.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind0.TabIndex = 8328
        Me.OptDocKind0.TabStop = True
        Me.OptDocKind0.Text = "OptDocKind0"
        Me.OptDocKind0.UseVisualStyleBackColor = True
        Me.OptDocKind0.Visible = False
        '
        'CmdReturn
        '
        Me.CmdReturn.Location = New System.Drawing.Point(82, 417)
        Me.CmdReturn.Name = "CmdReturn"
        Me.CmdReturn.Size = New System.Drawing.Size(76, 23)
        Me.CmdReturn.TabIndex = 15641
        Me.CmdReturn.Text = "CmdReturn"
        Me.CmdReturn.UseVisualStyleBackColor = True
        Me.CmdReturn.Visible = False
        '
        'FrameStk
        '
        Me.FrameStk.Controls.Add(Me.OptStk2)
        Me.FrameStk.Controls.Add(Me.OptStk1)
        Me.FrameStk.Location = New System.Drawing.Point(638, 378)
        Me.FrameStk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStk.Name = "FrameStk"
        Me.FrameStk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStk.Size = New System.Drawing.Size(96, 39)
        Me.FrameStk.TabIndex = 15650
        Me.FrameStk.TabStop = False
        Me.FrameStk.Text = "FrameStk"
        Me.FrameStk.Visible = False
        '
        'OptStk2
        '
        Me.OptStk2.AutoSize = True
        Me.OptStk2.Location = New System.Drawing.Point(0, 23)
        Me.OptStk2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStk2.Name = "OptStk2"
        Me.OptStk2.Size = New System.Drawing.Size(95, 16)
        Me.OptStk2.TabIndex = 1
        Me.OptStk2.TabStop = True
        Me.OptStk2.Text = "RadioButton1"
        Me.OptStk2.UseVisualStyleBackColor = True
        Me.OptStk2.Visible = False
        '
        'OptStk1
        '
        Me.OptStk1.AutoSize = True
        Me.OptStk1.Location = New System.Drawing.Point(16, 10)
        Me.OptStk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStk1.Name = "OptStk1"
        Me.OptStk1.Size = New System.Drawing.Size(65, 16)
        Me.OptStk1.TabIndex = 0
        Me.OptStk1.TabStop = True
        Me.OptStk1.Text = "OptStk1"
        Me.OptStk1.UseVisualStyleBackColor = True
        Me.OptStk1.Visible = False
        '
        'FrameAcnt
        '
        Me.FrameAcnt.Controls.Add(Me.OptAcnt2)
        Me.FrameAcnt.Controls.Add(Me.OptAcnt1)
        Me.FrameAcnt.Location = New System.Drawing.Point(631, 226)
        Me.FrameAcnt.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Name = "FrameAcnt"
        Me.FrameAcnt.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Size = New System.Drawing.Size(93, 45)
        Me.FrameAcnt.TabIndex = 15644
        Me.FrameAcnt.TabStop = False
        Me.FrameAcnt.Text = "FrameAcnt"
        Me.FrameAcnt.Visible = False
        '
        'OptAcnt2
        '
        Me.OptAcnt2.AutoSize = True
        Me.OptAcnt2.Location = New System.Drawing.Point(-1, 28)
        Me.OptAcnt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt2.Name = "OptAcnt2"
        Me.OptAcnt2.Size = New System.Drawing.Size(95, 16)
        Me.OptAcnt2.TabIndex = 1
        Me.OptAcnt2.TabStop = True
        Me.OptAcnt2.Text = "RadioButton1"
        Me.OptAcnt2.UseVisualStyleBackColor = True
        Me.OptAcnt2.Visible = False
        '
        'OptAcnt1
        '
        Me.OptAcnt1.AutoSize = True
        Me.OptAcnt1.Location = New System.Drawing.Point(27, 15)
        Me.OptAcnt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt1.Name = "OptAcnt1"
        Me.OptAcnt1.Size = New System.Drawing.Size(71, 16)
        Me.OptAcnt1.TabIndex = 0
        Me.OptAcnt1.TabStop = True
        Me.OptAcnt1.Text = "OptAcnt1"
        Me.OptAcnt1.UseVisualStyleBackColor = True
        Me.OptAcnt1.Visible = False
        '
        'CmdDocKind
        '
        Me.CmdDocKind.Location = New System.Drawing.Point(79, 386)
        Me.CmdDocKind.Name = "CmdDocKind"
        Me.CmdDocKind.Size = New System.Drawing.Size(72, 23)
        Me.CmdDocKind.TabIndex = 15640
        Me.CmdDocKind.Text = "CmdDocKind"
        Me.CmdDocKind.UseVisualStyleBackColor = True
        Me.CmdDocKind.Visible = False
        '
        'CmdDo
        '
        Me.CmdDo.Location = New System.Drawing.Point(81, 355)
        Me.CmdDo.Name = "CmdDo"
        Me.CmdDo.Size = New System.Drawing.Size(64, 21)
        Me.CmdDo.TabIndex = 15639
        Me.CmdDo.Text = "CmdDo"
        Me.CmdDo.UseVisualStyleBackColor = True
        Me.CmdDo.Visible = False
        '
        'LabelPirc
        '
        Me.LabelPirc.AutoSize = True
        Me.LabelPirc.Location = New System.Drawing.Point(-6, 419)
        Me.LabelPirc.Name = "LabelPirc"
        Me.LabelPirc.Size = New System.Drawing.Size(59, 12)
        Me.LabelPirc.TabIndex = 15638
        Me.LabelPirc.Text = "LabelPirc"
        Me.LabelPirc.Visible = False
        '
        'CmdPrtSend
        '
        Me.CmdPrtSend.Location = New System.Drawing.Point(-7, 384)
        Me.CmdPrtSend.Name = "CmdPrtSend"
        Me.CmdPrtSend.Size = New System.Drawing.Size(80, 20)
        Me.CmdPrtSend.TabIndex = 15637
        Me.CmdPrtSend.Text = "CmdPrtSend"
        Me.CmdPrtSend.UseVisualStyleBackColor = True
        Me.CmdPrtSend.Visible = False
        '
        'CmdPrtMore
        '
        Me.CmdPrtMore.Location = New System.Drawing.Point(-8, 350)
        Me.CmdPrtMore.Name = "CmdPrtMore"
        Me.CmdPrtMore.Size = New System.Drawing.Size(81, 24)
        Me.CmdPrtMore.TabIndex = 15636
        Me.CmdPrtMore.Text = "CmdPrtMore"
        Me.CmdPrtMore.UseVisualStyleBackColor = True
        Me.CmdPrtMore.Visible = False
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(-11, -9)
        Me.Label229.Margin = New System.Windows.Forms.Padding(0)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(41, 12)
        Me.Label229.TabIndex = 15635
        Me.Label229.Text = "Label1"
        Me.Label229.Visible = False
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(-11, -9)
        Me.Label228.Margin = New System.Windows.Forms.Padding(0)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(41, 12)
        Me.Label228.TabIndex = 15634
        Me.Label228.Text = "Label1"
        Me.Label228.Visible = False
        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(-11, -9)
        Me.Label227.Margin = New System.Windows.Forms.Padding(0)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(41, 12)
        Me.Label227.TabIndex = 15633
        Me.Label227.Text = "Label1"
        Me.Label227.Visible = False
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(-11, -9)
        Me.Label226.Margin = New System.Windows.Forms.Padding(0)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(41, 12)
        Me.Label226.TabIndex = 15632
        Me.Label226.Text = "Label1"
        Me.Label226.Visible = False
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(-11, -9)
        Me.Label225.Margin = New System.Windows.Forms.Padding(0)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(41, 12)
        Me.Label225.TabIndex = 15631
        Me.Label225.Text = "Label1"
        Me.Label225.Visible = False
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(-11, -9)
        Me.Label224.Margin = New System.Windows.Forms.Padding(0)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(41, 12)
        Me.Label224.TabIndex = 15630
        Me.Label224.Text = "Label1"
        Me.Label224.Visible = False
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(-11, -9)
        Me.Label223.Margin = New System.Windows.Forms.Padding(0)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(41, 12)
        Me.Label223.TabIndex = 15629
        Me.Label223.Text = "Label1"
        Me.Label223.Visible = False
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(-11, -9)
        Me.Label222.Margin = New System.Windows.Forms.Padding(0)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(41, 12)
        Me.Label222.TabIndex = 15628
        Me.Label222.Text = "Label1"
        Me.Label222.Visible = False
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(-11, -9)
        Me.Label220.Margin = New System.Windows.Forms.Padding(0)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(41, 12)
        Me.Label220.TabIndex = 15626
        Me.Label220.Text = "Label1"
        Me.Label220.Visible = False
        '
        'Label449
        '
        Me.Label449.AutoSize = True
        Me.Label449.Location = New System.Drawing.Point(-11, -9)
        Me.Label449.Margin = New System.Windows.Forms.Padding(0)
        Me.Label449.Name = "Label449"
        Me.Label449.Size = New System.Drawing.Size(41, 12)
        Me.Label449.TabIndex = 15625
        Me.Label449.Text = "Label1"
        Me.Label449.Visible = False
        '
        'Label447
        '
        Me.Label447.AutoSize = True
        Me.Label447.Location = New System.Drawing.Point(-11, -9)
        Me.Label447.Margin = New System.Windows.Forms.Padding(0)
        Me.Label447.Name = "Label447"
        Me.Label447.Size = New System.Drawing.Size(41, 12)
        Me.Label447.TabIndex = 15623
        Me.Label447.Text = "Label1"
        Me.Label447.Visible = False
        '
        'Label446
        '
        Me.Label446.AutoSize = True
        Me.Label446.Location = New System.Drawing.Point(-11, -9)
        Me.Label446.Margin = New System.Windows.Forms.Padding(0)
        Me.Label446.Name = "Label446"
        Me.Label446.Size = New System.Drawing.Size(41, 12)
        Me.Label446.TabIndex = 15622
        Me.Label446.Text = "Label1"
        Me.Label446.Visible = False
        '
        'Label445
        '
        Me.Label445.AutoSize = True
        Me.Label445.Location = New System.Drawing.Point(-11, -9)
        Me.Label445.Margin = New System.Windows.Forms.Padding(0)
        Me.Label445.Name = "Label445"
        Me.Label445.Size = New System.Drawing.Size(41, 12)
        Me.Label445.TabIndex = 15621
        Me.Label445.Text = "Label1"
        Me.Label445.Visible = False
        '
        'Label444
        '
        Me.Label444.AutoSize = True
        Me.Label444.Location = New System.Drawing.Point(-11, -9)
        Me.Label444.Margin = New System.Windows.Forms.Padding(0)
        Me.Label444.Name = "Label444"
        Me.Label444.Size = New System.Drawing.Size(41, 12)
        Me.Label444.TabIndex = 15620
        Me.Label444.Text = "Label1"
        Me.Label444.Visible = False
        '
        'Label443
        '
        Me.Label443.AutoSize = True
        Me.Label443.Location = New System.Drawing.Point(-11, -9)
        Me.Label443.Margin = New System.Windows.Forms.Padding(0)
        Me.Label443.Name = "Label443"
        Me.Label443.Size = New System.Drawing.Size(41, 12)
        Me.Label443.TabIndex = 15619
        Me.Label443.Text = "Label1"
        Me.Label443.Visible = False
        '
        'Label442
        '
        Me.Label442.AutoSize = True
        Me.Label442.Location = New System.Drawing.Point(-11, -9)
        Me.Label442.Margin = New System.Windows.Forms.Padding(0)
        Me.Label442.Name = "Label442"
        Me.Label442.Size = New System.Drawing.Size(41, 12)
        Me.Label442.TabIndex = 15618
        Me.Label442.Text = "Label1"
        Me.Label442.Visible = False
        '
        'Label441
        '
        Me.Label441.AutoSize = True
        Me.Label441.Location = New System.Drawing.Point(-11, -9)
        Me.Label441.Margin = New System.Windows.Forms.Padding(0)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(41, 12)
        Me.Label441.TabIndex = 15617
        Me.Label441.Text = "Label1"
        Me.Label441.Visible = False
        '
        'Label440
        '
        Me.Label440.AutoSize = True
        Me.Label440.Location = New System.Drawing.Point(-11, -9)
        Me.Label440.Margin = New System.Windows.Forms.Padding(0)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(41, 12)
        Me.Label440.TabIndex = 15616
        Me.Label440.Text = "Label1"
        Me.Label440.Visible = False
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(-11, -9)
        Me.Label221.Margin = New System.Windows.Forms.Padding(0)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(41, 12)
        Me.Label221.TabIndex = 15627
        Me.Label221.Text = "Label1"
        Me.Label221.Visible = False
        '
        'Label448
        '
        Me.Label448.AutoSize = True
        Me.Label448.Location = New System.Drawing.Point(-11, -9)
        Me.Label448.Margin = New System.Windows.Forms.Padding(0)
        Me.Label448.Name = "Label448"
        Me.Label448.Size = New System.Drawing.Size(41, 12)
        Me.Label448.TabIndex = 15624
        Me.Label448.Text = "Label1"
        Me.Label448.Visible = False
        '
        'FramBnd
        '
        Me.FramBnd.Controls.Add(Me.OptBnd2)
        Me.FramBnd.Controls.Add(Me.OptBnd1)
        Me.FramBnd.Location = New System.Drawing.Point(602, -7)
        Me.FramBnd.Margin = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Name = "FramBnd"
        Me.FramBnd.Padding = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Size = New System.Drawing.Size(103, 61)
        Me.FramBnd.TabIndex = 15615
        Me.FramBnd.TabStop = False
        Me.FramBnd.Text = "FramBnd"
        Me.FramBnd.Visible = False
        '
        'OptBnd2
        '
        Me.OptBnd2.AutoSize = True
        Me.OptBnd2.Location = New System.Drawing.Point(5, 39)
        Me.OptBnd2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptBnd2.Name = "OptBnd2"
        Me.OptBnd2.Size = New System.Drawing.Size(95, 16)
        Me.OptBnd2.TabIndex = 1
        Me.OptBnd2.TabStop = True
        Me.OptBnd2.Text = "RadioButton1"
        Me.OptBnd2.UseVisualStyleBackColor = True
        Me.OptBnd2.Visible = False
        '
        'OptBnd1
        '
        Me.OptBnd1.AutoSize = True
        Me.OptBnd1.Location = New System.Drawing.Point(27, 18)
        Me.OptBnd1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptBnd1.Name = "OptBnd1"
        Me.OptBnd1.Size = New System.Drawing.Size(65, 16)
        Me.OptBnd1.TabIndex = 0
        Me.OptBnd1.TabStop = True
        Me.OptBnd1.Text = "OptBnd1"
        Me.OptBnd1.UseVisualStyleBackColor = True
        Me.OptBnd1.Visible = False
        '
        'LblNbr5
        '
        Me.LblNbr5.AutoSize = True
        Me.LblNbr5.Location = New System.Drawing.Point(-11, -9)
        Me.LblNbr5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr5.Name = "LblNbr5"
        Me.LblNbr5.Size = New System.Drawing.Size(41, 12)
        Me.LblNbr5.TabIndex = 15614
        Me.LblNbr5.Text = "Label1"
        Me.LblNbr5.Visible = False
        '
        'LblNbr4
        '
        Me.LblNbr4.AutoSize = True
        Me.LblNbr4.Location = New System.Drawing.Point(-11, -9)
        Me.LblNbr4.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr4.Name = "LblNbr4"
        Me.LblNbr4.Size = New System.Drawing.Size(41, 12)
        Me.LblNbr4.TabIndex = 15613
        Me.LblNbr4.Text = "Label1"
        Me.LblNbr4.Visible = False
        '
        'LblNbr3
        '
        Me.LblNbr3.AutoSize = True
        Me.LblNbr3.Location = New System.Drawing.Point(-11, -9)
        Me.LblNbr3.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr3.Name = "LblNbr3"
        Me.LblNbr3.Size = New System.Drawing.Size(41, 12)
        Me.LblNbr3.TabIndex = 15612
        Me.LblNbr3.Text = "Label1"
        Me.LblNbr3.Visible = False
        '
        'LblNbr2
        '
        Me.LblNbr2.AutoSize = True
        Me.LblNbr2.Location = New System.Drawing.Point(-11, -9)
        Me.LblNbr2.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr2.Name = "LblNbr2"
        Me.LblNbr2.Size = New System.Drawing.Size(41, 12)
        Me.LblNbr2.TabIndex = 15611
        Me.LblNbr2.Text = "Label1"
        Me.LblNbr2.Visible = False
        '
        'LblNbr1
        '
        Me.LblNbr1.AutoSize = True
        Me.LblNbr1.Location = New System.Drawing.Point(-11, -9)
        Me.LblNbr1.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr1.Name = "LblNbr1"
        Me.LblNbr1.Size = New System.Drawing.Size(41, 12)
        Me.LblNbr1.TabIndex = 15610
        Me.LblNbr1.Text = "Label1"
        Me.LblNbr1.Visible = False
        '
        'LblNbr0
        '
        Me.LblNbr0.AutoSize = True
        Me.LblNbr0.Location = New System.Drawing.Point(230, 28)
        Me.LblNbr0.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr0.Name = "LblNbr0"
        Me.LblNbr0.Size = New System.Drawing.Size(47, 12)
        Me.LblNbr0.TabIndex = 15609
        Me.LblNbr0.Text = "LblNbr0"
        Me.LblNbr0.Visible = False
        '
        'LblExp20
        '
        Me.LblExp20.AutoSize = True
        Me.LblExp20.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp20.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp20.Name = "LblExp20"
        Me.LblExp20.Size = New System.Drawing.Size(41, 12)
        Me.LblExp20.TabIndex = 15608
        Me.LblExp20.Text = "Label1"
        Me.LblExp20.Visible = False
        '
        'LblExp19
        '
        Me.LblExp19.AutoSize = True
        Me.LblExp19.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp19.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp19.Name = "LblExp19"
        Me.LblExp19.Size = New System.Drawing.Size(41, 12)
        Me.LblExp19.TabIndex = 15607
        Me.LblExp19.Text = "Label1"
        Me.LblExp19.Visible = False
        '
        'LblExp18
        '
        Me.LblExp18.AutoSize = True
        Me.LblExp18.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp18.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp18.Name = "LblExp18"
        Me.LblExp18.Size = New System.Drawing.Size(41, 12)
        Me.LblExp18.TabIndex = 15606
        Me.LblExp18.Text = "Label1"
        Me.LblExp18.Visible = False
        '
        'LblExp17
        '
        Me.LblExp17.AutoSize = True
        Me.LblExp17.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp17.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp17.Name = "LblExp17"
        Me.LblExp17.Size = New System.Drawing.Size(41, 12)
        Me.LblExp17.TabIndex = 15605
        Me.LblExp17.Text = "Label1"
        Me.LblExp17.Visible = False
        '
        'LblExp16
        '
        Me.LblExp16.AutoSize = True
        Me.LblExp16.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp16.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp16.Name = "LblExp16"
        Me.LblExp16.Size = New System.Drawing.Size(41, 12)
        Me.LblExp16.TabIndex = 15604
        Me.LblExp16.Text = "Label1"
        Me.LblExp16.Visible = False
        '
        'LblExp15
        '
        Me.LblExp15.AutoSize = True
        Me.LblExp15.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp15.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp15.Name = "LblExp15"
        Me.LblExp15.Size = New System.Drawing.Size(41, 12)
        Me.LblExp15.TabIndex = 15603
        Me.LblExp15.Text = "Label1"
        Me.LblExp15.Visible = False
        '
        'LblExp14
        '
        Me.LblExp14.AutoSize = True
        Me.LblExp14.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp14.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp14.Name = "LblExp14"
        Me.LblExp14.Size = New System.Drawing.Size(41, 12)
        Me.LblExp14.TabIndex = 15602
        Me.LblExp14.Text = "Label1"
        Me.LblExp14.Visible = False
        '
        'LblExp13
        '
        Me.LblExp13.AutoSize = True
        Me.LblExp13.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp13.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp13.Name = "LblExp13"
        Me.LblExp13.Size = New System.Drawing.Size(41, 12)
        Me.LblExp13.TabIndex = 15601
        Me.LblExp13.Text = "Label1"
        Me.LblExp13.Visible = False
        '
        'LblExp12
        '
        Me.LblExp12.AutoSize = True
        Me.LblExp12.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp12.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp12.Name = "LblExp12"
        Me.LblExp12.Size = New System.Drawing.Size(41, 12)
        Me.LblExp12.TabIndex = 15600
        Me.LblExp12.Text = "Label1"
        Me.LblExp12.Visible = False
        '
        'LblExp11
        '
        Me.LblExp11.AutoSize = True
        Me.LblExp11.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp11.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp11.Name = "LblExp11"
        Me.LblExp11.Size = New System.Drawing.Size(41, 12)
        Me.LblExp11.TabIndex = 15599
        Me.LblExp11.Text = "Label1"
        Me.LblExp11.Visible = False
        '
        'LblExp10
        '
        Me.LblExp10.AutoSize = True
        Me.LblExp10.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp10.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp10.Name = "LblExp10"
        Me.LblExp10.Size = New System.Drawing.Size(41, 12)
        Me.LblExp10.TabIndex = 15598
        Me.LblExp10.Text = "Label1"
        Me.LblExp10.Visible = False
        '
        'LblExp9
        '
        Me.LblExp9.AutoSize = True
        Me.LblExp9.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp9.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp9.Name = "LblExp9"
        Me.LblExp9.Size = New System.Drawing.Size(41, 12)
        Me.LblExp9.TabIndex = 15597
        Me.LblExp9.Text = "Label1"
        Me.LblExp9.Visible = False
        '
        'LblExp8
        '
        Me.LblExp8.AutoSize = True
        Me.LblExp8.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp8.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp8.Name = "LblExp8"
        Me.LblExp8.Size = New System.Drawing.Size(41, 12)
        Me.LblExp8.TabIndex = 15596
        Me.LblExp8.Text = "Label1"
        Me.LblExp8.Visible = False
        '
        'LblExp7
        '
        Me.LblExp7.AutoSize = True
        Me.LblExp7.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp7.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp7.Name = "LblExp7"
        Me.LblExp7.Size = New System.Drawing.Size(41, 12)
        Me.LblExp7.TabIndex = 15595
        Me.LblExp7.Text = "Label1"
        Me.LblExp7.Visible = False
        '
        'LblExp6
        '
        Me.LblExp6.AutoSize = True
        Me.LblExp6.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp6.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp6.Name = "LblExp6"
        Me.LblExp6.Size = New System.Drawing.Size(41, 12)
        Me.LblExp6.TabIndex = 15594
        Me.LblExp6.Text = "Label1"
        Me.LblExp6.Visible = False
        '
        'LblExp5
        '
        Me.LblExp5.AutoSize = True
        Me.LblExp5.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp5.Name = "LblExp5"
        Me.LblExp5.Size = New System.Drawing.Size(41, 12)
        Me.LblExp5.TabIndex = 15593
        Me.LblExp5.Text = "Label1"
        Me.LblExp5.Visible = False
        '
        'LblExp4
        '
        Me.LblExp4.AutoSize = True
        Me.LblExp4.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp4.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp4.Name = "LblExp4"
        Me.LblExp4.Size = New System.Drawing.Size(41, 12)
        Me.LblExp4.TabIndex = 15592
        Me.LblExp4.Text = "Label1"
        Me.LblExp4.Visible = False
        '
        'LblExp3
        '
        Me.LblExp3.AutoSize = True
        Me.LblExp3.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp3.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp3.Name = "LblExp3"
        Me.LblExp3.Size = New System.Drawing.Size(41, 12)
        Me.LblExp3.TabIndex = 15591
        Me.LblExp3.Text = "Label1"
        Me.LblExp3.Visible = False
        '
        'LblExp2
        '
        Me.LblExp2.AutoSize = True
        Me.LblExp2.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp2.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp2.Name = "LblExp2"
        Me.LblExp2.Size = New System.Drawing.Size(41, 12)
        Me.LblExp2.TabIndex = 15590
        Me.LblExp2.Text = "Label1"
        Me.LblExp2.Visible = False
        '
        'LblExp1
        '
        Me.LblExp1.AutoSize = True
        Me.LblExp1.Location = New System.Drawing.Point(-11, -9)
        Me.LblExp1.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp1.Name = "LblExp1"
        Me.LblExp1.Size = New System.Drawing.Size(41, 12)
        Me.LblExp1.TabIndex = 15589
        Me.LblExp1.Text = "Label1"
        Me.LblExp1.Visible = False
        '
        'LblExp0
        '
        Me.LblExp0.AutoSize = True
        Me.LblExp0.Location = New System.Drawing.Point(450, 94)
        Me.LblExp0.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp0.Name = "LblExp0"
        Me.LblExp0.Size = New System.Drawing.Size(47, 12)
        Me.LblExp0.TabIndex = 15588
        Me.LblExp0.Text = "LblExp0"
        Me.LblExp0.Visible = False
        '
        'Label510
        '
        Me.Label510.AutoSize = True
        Me.Label510.Location = New System.Drawing.Point(-11, -9)
        Me.Label510.Margin = New System.Windows.Forms.Padding(0)
        Me.Label510.Name = "Label510"
        Me.Label510.Size = New System.Drawing.Size(41, 12)
        Me.Label510.TabIndex = 15587
        Me.Label510.Text = "Label1"
        Me.Label510.Visible = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(-11, -9)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(41, 12)
        Me.Label59.TabIndex = 15586
        Me.Label59.Text = "Label1"
        Me.Label59.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(-11, -9)
        Me.Label58.Margin = New System.Windows.Forms.Padding(0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(41, 12)
        Me.Label58.TabIndex = 15585
        Me.Label58.Text = "Label1"
        Me.Label58.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(-11, -9)
        Me.Label57.Margin = New System.Windows.Forms.Padding(0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(41, 12)
        Me.Label57.TabIndex = 15584
        Me.Label57.Text = "Label1"
        Me.Label57.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(-11, -9)
        Me.Label56.Margin = New System.Windows.Forms.Padding(0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(41, 12)
        Me.Label56.TabIndex = 15583
        Me.Label56.Text = "Label1"
        Me.Label56.Visible = False
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(-11, -9)
        Me.Label55.Margin = New System.Windows.Forms.Padding(0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(41, 12)
        Me.Label55.TabIndex = 15582
        Me.Label55.Text = "Label1"
        Me.Label55.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(-11, -9)
        Me.Label54.Margin = New System.Windows.Forms.Padding(0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 12)
        Me.Label54.TabIndex = 15581
        Me.Label54.Text = "Label1"
        Me.Label54.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(-11, -9)
        Me.Label53.Margin = New System.Windows.Forms.Padding(0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(41, 12)
        Me.Label53.TabIndex = 15580
        Me.Label53.Text = "Label1"
        Me.Label53.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(-11, -9)
        Me.Label52.Margin = New System.Windows.Forms.Padding(0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(41, 12)
        Me.Label52.TabIndex = 15579
        Me.Label52.Text = "Label1"
        Me.Label52.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(-11, -9)
        Me.Label51.Margin = New System.Windows.Forms.Padding(0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(41, 12)
        Me.Label51.TabIndex = 15578
        Me.Label51.Text = "Label1"
        Me.Label51.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(453, 73)
        Me.Label50.Margin = New System.Windows.Forms.Padding(0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(47, 12)
        Me.Label50.TabIndex = 15577
        Me.Label50.Text = "Label50"
        Me.Label50.Visible = False
        '
        'Label4110
        '
        Me.Label4110.AutoSize = True
        Me.Label4110.Location = New System.Drawing.Point(-11, -9)
        Me.Label4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4110.Name = "Label4110"
        Me.Label4110.Size = New System.Drawing.Size(41, 12)
        Me.Label4110.TabIndex = 15576
        Me.Label4110.Text = "Label1"
        Me.Label4110.Visible = False
        '
        'Label4109
        '
        Me.Label4109.AutoSize = True
        Me.Label4109.Location = New System.Drawing.Point(-11, -9)
        Me.Label4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4109.Name = "Label4109"
        Me.Label4109.Size = New System.Drawing.Size(41, 12)
        Me.Label4109.TabIndex = 15575
        Me.Label4109.Text = "Label1"
        Me.Label4109.Visible = False
        '
        'Label4108
        '
        Me.Label4108.AutoSize = True
        Me.Label4108.Location = New System.Drawing.Point(-11, -9)
        Me.Label4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4108.Name = "Label4108"
        Me.Label4108.Size = New System.Drawing.Size(41, 12)
        Me.Label4108.TabIndex = 15574
        Me.Label4108.Text = "Label1"
        Me.Label4108.Visible = False
        '
        'Label4107
        '
        Me.Label4107.AutoSize = True
        Me.Label4107.Location = New System.Drawing.Point(-11, -9)
        Me.Label4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4107.Name = "Label4107"
        Me.Label4107.Size = New System.Drawing.Size(41, 12)
        Me.Label4107.TabIndex = 15573
        Me.Label4107.Text = "Label1"
        Me.Label4107.Visible = False
        '
        'Label4106
        '
        Me.Label4106.AutoSize = True
        Me.Label4106.Location = New System.Drawing.Point(-11, -9)
        Me.Label4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4106.Name = "Label4106"
        Me.Label4106.Size = New System.Drawing.Size(41, 12)
        Me.Label4106.TabIndex = 15572
        Me.Label4106.Text = "Label1"
        Me.Label4106.Visible = False
        '
        'Label4105
        '
        Me.Label4105.AutoSize = True
        Me.Label4105.Location = New System.Drawing.Point(-11, -9)
        Me.Label4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4105.Name = "Label4105"
        Me.Label4105.Size = New System.Drawing.Size(41, 12)
        Me.Label4105.TabIndex = 15571
        Me.Label4105.Text = "Label1"
        Me.Label4105.Visible = False
        '
        'Label4104
        '
        Me.Label4104.AutoSize = True
        Me.Label4104.Location = New System.Drawing.Point(-11, -9)
        Me.Label4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4104.Name = "Label4104"
        Me.Label4104.Size = New System.Drawing.Size(41, 12)
        Me.Label4104.TabIndex = 15570
        Me.Label4104.Text = "Label1"
        Me.Label4104.Visible = False
        '
        'Label4103
        '
        Me.Label4103.AutoSize = True
        Me.Label4103.Location = New System.Drawing.Point(-11, -9)
        Me.Label4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4103.Name = "Label4103"
        Me.Label4103.Size = New System.Drawing.Size(41, 12)
        Me.Label4103.TabIndex = 15569
        Me.Label4103.Text = "Label1"
        Me.Label4103.Visible = False
        '
        'Label4102
        '
        Me.Label4102.AutoSize = True
        Me.Label4102.Location = New System.Drawing.Point(-11, -9)
        Me.Label4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4102.Name = "Label4102"
        Me.Label4102.Size = New System.Drawing.Size(41, 12)
        Me.Label4102.TabIndex = 15568
        Me.Label4102.Text = "Label1"
        Me.Label4102.Visible = False
        '
        'Label4101
        '
        Me.Label4101.AutoSize = True
        Me.Label4101.Location = New System.Drawing.Point(-11, -9)
        Me.Label4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4101.Name = "Label4101"
        Me.Label4101.Size = New System.Drawing.Size(41, 12)
    End Sub

End Class
