Partial Class ExpPiQtStm
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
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
        Me.LblNbr5.TabIndex = 15592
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
        Me.LblNbr4.TabIndex = 15591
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
        Me.LblNbr3.TabIndex = 15590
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
        Me.LblNbr2.TabIndex = 15589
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
        Me.LblNbr1.TabIndex = 15588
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
        Me.LblNbr0.TabIndex = 15587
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
        Me.LblExp20.TabIndex = 15586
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
        Me.LblExp19.TabIndex = 15585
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
        Me.LblExp18.TabIndex = 15584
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
        Me.LblExp17.TabIndex = 15583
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
        Me.LblExp16.TabIndex = 15582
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
        Me.LblExp15.TabIndex = 15581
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
        Me.LblExp14.TabIndex = 15580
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
        Me.LblExp13.TabIndex = 15579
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
        Me.LblExp12.TabIndex = 15578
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
        Me.LblExp11.TabIndex = 15577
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
        Me.LblExp10.TabIndex = 15576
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
        Me.LblExp9.TabIndex = 15575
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
        Me.LblExp8.TabIndex = 15574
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
        Me.LblExp7.TabIndex = 15573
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
        Me.LblExp6.TabIndex = 15572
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
        Me.LblExp5.TabIndex = 15571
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
        Me.LblExp4.TabIndex = 15570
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
        Me.LblExp3.TabIndex = 15569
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
        Me.LblExp2.TabIndex = 15568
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
        Me.LblExp1.TabIndex = 15567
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
        Me.LblExp0.TabIndex = 15566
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
        Me.Label510.TabIndex = 15565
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
        Me.Label59.TabIndex = 15564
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
        Me.Label58.TabIndex = 15563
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
        Me.Label57.TabIndex = 15562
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
        Me.Label56.TabIndex = 15561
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
        Me.Label55.TabIndex = 15560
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
        Me.Label54.TabIndex = 15559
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
        Me.Label53.TabIndex = 15558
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
        Me.Label52.TabIndex = 15557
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
        Me.Label51.TabIndex = 15556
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
        Me.Label50.TabIndex = 15555
        Me.Label50.Text = "Label50"
        Me.Label50.Visible = False
        '
        'CmdAray2
        '
        Me.CmdAray2.Location = New System.Drawing.Point(357, 359)
        Me.CmdAray2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray2.Name = "CmdAray2"
        Me.CmdAray2.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray2.TabIndex = 15783
        Me.CmdAray2.TabStop = False
        Me.CmdAray2.Text = "Button1"
        Me.CmdAray2.UseVisualStyleBackColor = True
        Me.CmdAray2.Visible = False
        '
        'CmdAray1
        '
        Me.CmdAray1.Location = New System.Drawing.Point(349, 351)
        Me.CmdAray1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray1.Name = "CmdAray1"
        Me.CmdAray1.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray1.TabIndex = 15782
        Me.CmdAray1.TabStop = False
        Me.CmdAray1.Text = "Button1"
        Me.CmdAray1.UseVisualStyleBackColor = True
        Me.CmdAray1.Visible = False
        '
        'CmdAray0
        '
        Me.CmdAray0.Location = New System.Drawing.Point(216, 376)
        Me.CmdAray0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray0.Name = "CmdAray0"
        Me.CmdAray0.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray0.TabIndex = 15781
        Me.CmdAray0.TabStop = False
        Me.CmdAray0.Text = "CmdAray0"
        Me.CmdAray0.UseVisualStyleBackColor = True
        Me.CmdAray0.Visible = False
        '
        'CmdEsc
        '
        Me.CmdEsc.Location = New System.Drawing.Point(398, 318)
        Me.CmdEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdEsc.Name = "CmdEsc"
        Me.CmdEsc.Size = New System.Drawing.Size(54, 25)
        Me.CmdEsc.TabIndex = 15780
        Me.CmdEsc.Text = "CmdEsc"
        Me.CmdEsc.UseVisualStyleBackColor = True
        Me.CmdEsc.Visible = False
        '
        'FrameRmk
        '
        Me.FrameRmk.Controls.Add(Me.OptRmk1)
        Me.FrameRmk.Controls.Add(Me.OptRmk0)
        Me.FrameRmk.Location = New System.Drawing.Point(341, 620)
        Me.FrameRmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Name = "FrameRmk"
        Me.FrameRmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Size = New System.Drawing.Size(90, 54)
        Me.FrameRmk.TabIndex = 15779
        Me.FrameRmk.TabStop = False
        Me.FrameRmk.Text = "FrameRmk"
        Me.FrameRmk.Visible = False
        '
        'OptRmk1
        '
        Me.OptRmk1.AutoSize = True
        Me.OptRmk1.Location = New System.Drawing.Point(-4, 33)
        Me.OptRmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptRmk1.Name = "OptRmk1"
        Me.OptRmk1.Size = New System.Drawing.Size(95, 16)
        Me.OptRmk1.TabIndex = 1
        Me.OptRmk1.TabStop = True
        Me.OptRmk1.Text = "RadioButton1"
        Me.OptRmk1.UseVisualStyleBackColor = True
        Me.OptRmk1.Visible = False
        '
        'OptRmk0
        '
        Me.OptRmk0.AutoSize = True
        Me.OptRmk0.Location = New System.Drawing.Point(14, 15)
        Me.OptRmk0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptRmk0.Name = "OptRmk0"
        Me.OptRmk0.Size = New System.Drawing.Size(65, 16)
        Me.OptRmk0.TabIndex = 0
        Me.OptRmk0.TabStop = True
        Me.OptRmk0.Text = "OptRmk0"
        Me.OptRmk0.UseVisualStyleBackColor = True
        Me.OptRmk0.Visible = False
        '
        'Text8110
        '
        Me.Text8110.Location = New System.Drawing.Point(621, 621)
        Me.Text8110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8110.Name = "Text8110"
        Me.Text8110.Size = New System.Drawing.Size(58, 22)
        Me.Text8110.TabIndex = 15778
        Me.Text8110.Text = "TextBox1"
        Me.Text8110.Visible = False
        '
        'Text8109
        '
        Me.Text8109.Location = New System.Drawing.Point(613, 613)
        Me.Text8109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8109.Name = "Text8109"
        Me.Text8109.Size = New System.Drawing.Size(58, 22)
        Me.Text8109.TabIndex = 15777
        Me.Text8109.Text = "TextBox1"
        Me.Text8109.Visible = False
        '
        'Text8108
        '
        Me.Text8108.Location = New System.Drawing.Point(605, 605)
        Me.Text8108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8108.Name = "Text8108"
        Me.Text8108.Size = New System.Drawing.Size(58, 22)
        Me.Text8108.TabIndex = 15776
        Me.Text8108.Text = "TextBox1"
        Me.Text8108.Visible = False
        '
        'Text8107
        '
        Me.Text8107.Location = New System.Drawing.Point(597, 597)
        Me.Text8107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8107.Name = "Text8107"
        Me.Text8107.Size = New System.Drawing.Size(58, 22)
        Me.Text8107.TabIndex = 15775
        Me.Text8107.Text = "TextBox1"
        Me.Text8107.Visible = False
        '
        'Text106
        '
        Me.Text106.Location = New System.Drawing.Point(589, 589)
        Me.Text106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text106.Name = "Text106"
        Me.Text106.Size = New System.Drawing.Size(58, 22)
        Me.Text106.TabIndex = 15774
        Me.Text106.Text = "TextBox1"
        Me.Text106.Visible = False
        '
        'Text105
        '
        Me.Text105.Location = New System.Drawing.Point(581, 581)
        Me.Text105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text105.Name = "Text105"
        Me.Text105.Size = New System.Drawing.Size(58, 22)
        Me.Text105.TabIndex = 15773
        Me.Text105.Text = "TextBox1"
        Me.Text105.Visible = False
        '
        'Text8104
        '
        Me.Text8104.Location = New System.Drawing.Point(573, 573)
        Me.Text8104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8104.Name = "Text8104"
        Me.Text8104.Size = New System.Drawing.Size(58, 22)
        Me.Text8104.TabIndex = 15772
        Me.Text8104.Text = "TextBox1"
        Me.Text8104.Visible = False
        '
        'Text8103
        '
        Me.Text8103.Location = New System.Drawing.Point(565, 565)
        Me.Text8103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8103.Name = "Text8103"
        Me.Text8103.Size = New System.Drawing.Size(58, 22)
        Me.Text8103.TabIndex = 15771
        Me.Text8103.Text = "TextBox1"
        Me.Text8103.Visible = False
        '
        'Text8102
        '
        Me.Text8102.Location = New System.Drawing.Point(557, 557)
        Me.Text8102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8102.Name = "Text8102"
        Me.Text8102.Size = New System.Drawing.Size(58, 22)
        Me.Text8102.TabIndex = 15770
        Me.Text8102.Text = "TextBox1"
        Me.Text8102.Visible = False
        '
        'Text8100
        '
        Me.Text8100.Location = New System.Drawing.Point(541, 541)
        Me.Text8100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8100.Name = "Text8100"
        Me.Text8100.Size = New System.Drawing.Size(58, 22)
        Me.Text8100.TabIndex = 15768
        Me.Text8100.Text = "TextBox1"
        Me.Text8100.Visible = False
        '
        'Text899
        '
        Me.Text899.Location = New System.Drawing.Point(533, 533)
        Me.Text899.Margin = New System.Windows.Forms.Padding(0)
        Me.Text899.Name = "Text899"
        Me.Text899.Size = New System.Drawing.Size(58, 22)
        Me.Text899.TabIndex = 15767
        Me.Text899.Text = "TextBox1"
        Me.Text899.Visible = False
        '
        'Text897
        '
        Me.Text897.Location = New System.Drawing.Point(517, 517)
        Me.Text897.Margin = New System.Windows.Forms.Padding(0)
        Me.Text897.Name = "Text897"
        Me.Text897.Size = New System.Drawing.Size(58, 22)
        Me.Text897.TabIndex = 15765
        Me.Text897.Text = "TextBox1"
        Me.Text897.Visible = False
        '
        'Text896
        '
        Me.Text896.Location = New System.Drawing.Point(509, 509)
        Me.Text896.Margin = New System.Windows.Forms.Padding(0)
        Me.Text896.Name = "Text896"
        Me.Text896.Size = New System.Drawing.Size(58, 22)
        Me.Text896.TabIndex = 15764
        Me.Text896.Text = "TextBox1"
        Me.Text896.Visible = False
        '
        'Text8101
        '
        Me.Text8101.Location = New System.Drawing.Point(549, 549)
        Me.Text8101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8101.Name = "Text8101"
        Me.Text8101.Size = New System.Drawing.Size(58, 22)
        Me.Text8101.TabIndex = 15769
        Me.Text8101.Text = "TextBox1"
        Me.Text8101.Visible = False
        '
        'Text898
        '
        Me.Text898.Location = New System.Drawing.Point(525, 525)
        Me.Text898.Margin = New System.Windows.Forms.Padding(0)
        Me.Text898.Name = "Text898"
        Me.Text898.Size = New System.Drawing.Size(58, 22)
        Me.Text898.TabIndex = 15766
        Me.Text898.Text = "TextBox1"
        Me.Text898.Visible = False
        '
        'Text895
        '
        Me.Text895.Location = New System.Drawing.Point(501, 501)
        Me.Text895.Margin = New System.Windows.Forms.Padding(0)
        Me.Text895.Name = "Text895"
        Me.Text895.Size = New System.Drawing.Size(58, 22)
        Me.Text895.TabIndex = 15763
        Me.Text895.Text = "TextBox1"
        Me.Text895.Visible = False
        '
        'Text894
        '
        Me.Text894.Location = New System.Drawing.Point(493, 493)
        Me.Text894.Margin = New System.Windows.Forms.Padding(0)
        Me.Text894.Name = "Text894"
        Me.Text894.Size = New System.Drawing.Size(58, 22)
        Me.Text894.TabIndex = 15762
        Me.Text894.Text = "TextBox1"
        Me.Text894.Visible = False
        '
        'Text893
        '
        Me.Text893.Location = New System.Drawing.Point(485, 485)
        Me.Text893.Margin = New System.Windows.Forms.Padding(0)
        Me.Text893.Name = "Text893"
        Me.Text893.Size = New System.Drawing.Size(58, 22)
        Me.Text893.TabIndex = 15761
        Me.Text893.Text = "TextBox1"
        Me.Text893.Visible = False
        '
        'Text892
        '
        Me.Text892.Location = New System.Drawing.Point(477, 477)
        Me.Text892.Margin = New System.Windows.Forms.Padding(0)
        Me.Text892.Name = "Text892"
        Me.Text892.Size = New System.Drawing.Size(58, 22)
        Me.Text892.TabIndex = 15760
        Me.Text892.Text = "TextBox1"
        Me.Text892.Visible = False
        '
        'Text891
        '
        Me.Text891.Location = New System.Drawing.Point(469, 469)
        Me.Text891.Margin = New System.Windows.Forms.Padding(0)
        Me.Text891.Name = "Text891"
        Me.Text891.Size = New System.Drawing.Size(58, 22)
        Me.Text891.TabIndex = 15759
        Me.Text891.Text = "TextBox1"
        Me.Text891.Visible = False
        '
        'Text890
        '
        Me.Text890.Location = New System.Drawing.Point(461, 461)
        Me.Text890.Margin = New System.Windows.Forms.Padding(0)
        Me.Text890.Name = "Text890"
        Me.Text890.Size = New System.Drawing.Size(58, 22)
        Me.Text890.TabIndex = 15758
        Me.Text890.Text = "TextBox1"
        Me.Text890.Visible = False
        '
        'Text889
        '
        Me.Text889.Location = New System.Drawing.Point(453, 453)
        Me.Text889.Margin = New System.Windows.Forms.Padding(0)
        Me.Text889.Name = "Text889"
        Me.Text889.Size = New System.Drawing.Size(58, 22)
        Me.Text889.TabIndex = 15757
        Me.Text889.Text = "TextBox1"
        Me.Text889.Visible = False
        '
        'Text887
        '
        Me.Text887.Location = New System.Drawing.Point(437, 437)
        Me.Text887.Margin = New System.Windows.Forms.Padding(0)
        Me.Text887.Name = "Text887"
        Me.Text887.Size = New System.Drawing.Size(58, 22)
        Me.Text887.TabIndex = 15755
        Me.Text887.Text = "TextBox1"
        Me.Text887.Visible = False
        '
        'Text886
        '
        Me.Text886.Location = New System.Drawing.Point(429, 429)
        Me.Text886.Margin = New System.Windows.Forms.Padding(0)
        Me.Text886.Name = "Text886"
        Me.Text886.Size = New System.Drawing.Size(58, 22)
        Me.Text886.TabIndex = 15754
        Me.Text886.Text = "TextBox1"
        Me.Text886.Visible = False
        '
        'Text884
        '
        Me.Text884.Location = New System.Drawing.Point(421, 421)
        Me.Text884.Margin = New System.Windows.Forms.Padding(0)
        Me.Text884.Name = "Text884"
        Me.Text884.Size = New System.Drawing.Size(58, 22)
        Me.Text884.TabIndex = 15753
        Me.Text884.Text = "TextBox1"
        Me.Text884.Visible = False
        '
        'Text885
        '
        Me.Text885.Location = New System.Drawing.Point(413, 413)
        Me.Text885.Margin = New System.Windows.Forms.Padding(0)
        Me.Text885.Name = "Text885"
        Me.Text885.Size = New System.Drawing.Size(58, 22)
        Me.Text885.TabIndex = 15752
        Me.Text885.Text = "TextBox1"
        Me.Text885.Visible = False
        '
        'Text883
        '
        Me.Text883.Location = New System.Drawing.Point(405, 405)
        Me.Text883.Margin = New System.Windows.Forms.Padding(0)
        Me.Text883.Name = "Text883"
        Me.Text883.Size = New System.Drawing.Size(58, 22)
        Me.Text883.TabIndex = 15751
        Me.Text883.Text = "TextBox1"
        Me.Text883.Visible = False
        '
        'Text888
        '
        Me.Text888.Location = New System.Drawing.Point(445, 445)
        Me.Text888.Margin = New System.Windows.Forms.Padding(0)
        Me.Text888.Name = "Text888"
        Me.Text888.Size = New System.Drawing.Size(58, 22)
        Me.Text888.TabIndex = 15756
        Me.Text888.Text = "TextBox1"
        Me.Text888.Visible = False
        '
        'Text882
        '
        Me.Text882.Location = New System.Drawing.Point(397, 397)
        Me.Text882.Margin = New System.Windows.Forms.Padding(0)
        Me.Text882.Name = "Text882"
        Me.Text882.Size = New System.Drawing.Size(58, 22)
        Me.Text882.TabIndex = 15750
        Me.Text882.Text = "TextBox1"
        Me.Text882.Visible = False
        '
        'Text881
        '
        Me.Text881.Location = New System.Drawing.Point(389, 389)
        Me.Text881.Margin = New System.Windows.Forms.Padding(0)
        Me.Text881.Name = "Text881"
        Me.Text881.Size = New System.Drawing.Size(58, 22)
        Me.Text881.TabIndex = 15749
        Me.Text881.Text = "TextBox1"
        Me.Text881.Visible = False
        '
        'Text880
        '
        Me.Text880.Location = New System.Drawing.Point(381, 381)
        Me.Text880.Margin = New System.Windows.Forms.Padding(0)
        Me.Text880.Name = "Text880"
        Me.Text880.Size = New System.Drawing.Size(58, 22)
        Me.Text880.TabIndex = 15748
        Me.Text880.Text = "TextBox1"
        Me.Text880.Visible = False
        '
        'Text879
        '
        Me.Text879.Location = New System.Drawing.Point(373, 373)
        Me.Text879.Margin = New System.Windows.Forms.Padding(0)
        Me.Text879.Name = "Text879"
        Me.Text879.Size = New System.Drawing.Size(58, 22)
        Me.Text879.TabIndex = 15747
        Me.Text879.Text = "TextBox1"
        Me.Text879.Visible = False
        '
        'Text878
        '
        Me.Text878.Location = New System.Drawing.Point(365, 365)
        Me.Text878.Margin = New System.Windows.Forms.Padding(0)
        Me.Text878.Name = "Text878"
        Me.Text878.Size = New System.Drawing.Size(58, 22)
        Me.Text878.TabIndex = 15746
        Me.Text878.Text = "TextBox1"
        Me.Text878.Visible = False
        '
        'Text877
        '
        Me.Text877.Location = New System.Drawing.Point(357, 357)
        Me.Text877.Margin = New System.Windows.Forms.Padding(0)
        Me.Text877.Name = "Text877"
        Me.Text877.Size = New System.Drawing.Size(58, 22)
        Me.Text877.TabIndex = 15745
        Me.Text877.Text = "TextBox1"
        Me.Text877.Visible = False
        '
        'Text876
        '
        Me.Text876.Location = New System.Drawing.Point(349, 349)
        Me.Text876.Margin = New System.Windows.Forms.Padding(0)
        Me.Text876.Name = "Text876"
        Me.Text876.Size = New System.Drawing.Size(58, 22)
        Me.Text876.TabIndex = 15744
        Me.Text876.Text = "TextBox1"
        Me.Text876.Visible = False
        '
        'Text875
        '
        Me.Text875.Location = New System.Drawing.Point(341, 341)
        Me.Text875.Margin = New System.Windows.Forms.Padding(0)
        Me.Text875.Name = "Text875"
        Me.Text875.Size = New System.Drawing.Size(58, 22)
        Me.Text875.TabIndex = 15743
        Me.Text875.Text = "TextBox1"
        Me.Text875.Visible = False
        '
        'Text874
        '
        Me.Text874.Location = New System.Drawing.Point(333, 333)
        Me.Text874.Margin = New System.Windows.Forms.Padding(0)
        Me.Text874.Name = "Text874"
        Me.Text874.Size = New System.Drawing.Size(58, 22)
        Me.Text874.TabIndex = 15742
        Me.Text874.Text = "TextBox1"
        Me.Text874.Visible = False
        '
        'Text873
        '
        Me.Text873.Location = New System.Drawing.Point(325, 325)
        Me.Text873.Margin = New System.Windows.Forms.Padding(0)
        Me.Text873.Name = "Text873"
        Me.Text873.Size = New System.Drawing.Size(58, 22)
        Me.Text873.TabIndex = 15741
        Me.Text873.Text = "TextBox1"
        Me.Text873.Visible = False
        '
        'Text872
        '
        Me.Text872.Location = New System.Drawing.Point(317, 317)
        Me.Text872.Margin = New System.Windows.Forms.Padding(0)
        Me.Text872.Name = "Text872"
        Me.Text872.Size = New System.Drawing.Size(58, 22)
        Me.Text872.TabIndex = 15740
        Me.Text872.Text = "TextBox1"
        Me.Text872.Visible = False
        '
        'Text871
        '
        Me.Text871.Location = New System.Drawing.Point(309, 309)
        Me.Text871.Margin = New System.Windows.Forms.Padding(0)
        Me.Text871.Name = "Text871"
        Me.Text871.Size = New System.Drawing.Size(58, 22)
        Me.Text871.TabIndex = 15739
        Me.Text871.Text = "TextBox1"
        Me.Text871.Visible = False
        '
        'Text870
        '
        Me.Text870.Location = New System.Drawing.Point(301, 301)
        Me.Text870.Margin = New System.Windows.Forms.Padding(0)
        Me.Text870.Name = "Text870"
        Me.Text870.Size = New System.Drawing.Size(58, 22)
        Me.Text870.TabIndex = 15738
        Me.Text870.Text = "TextBox1"
        Me.Text870.Visible = False
        '
        'Text869
        '
        Me.Text869.Location = New System.Drawing.Point(293, 293)
        Me.Text869.Margin = New System.Windows.Forms.Padding(0)
        Me.Text869.Name = "Text869"
        Me.Text869.Size = New System.Drawing.Size(58, 22)
        Me.Text869.TabIndex = 15737
        Me.Text869.Text = "TextBox1"
        Me.Text869.Visible = False
        '
        'Text868
        '
        Me.Text868.Location = New System.Drawing.Point(285, 285)
        Me.Text868.Margin = New System.Windows.Forms.Padding(0)
        Me.Text868.Name = "Text868"
        Me.Text868.Size = New System.Drawing.Size(58, 22)
        Me.Text868.TabIndex = 15736
        Me.Text868.Text = "TextBox1"
        Me.Text868.Visible = False
        '
        'Text867
        '
        Me.Text867.Location = New System.Drawing.Point(277, 277)
        Me.Text867.Margin = New System.Windows.Forms.Padding(0)
        Me.Text867.Name = "Text867"
        Me.Text867.Size = New System.Drawing.Size(58, 22)
        Me.Text867.TabIndex = 15735
        Me.Text867.Text = "TextBox1"
        Me.Text867.Visible = False
        '
        'Text866
        '
        Me.Text866.Location = New System.Drawing.Point(269, 269)
        Me.Text866.Margin = New System.Windows.Forms.Padding(0)
        Me.Text866.Name = "Text866"
        Me.Text866.Size = New System.Drawing.Size(58, 22)
        Me.Text866.TabIndex = 15734
        Me.Text866.Text = "TextBox1"
        Me.Text866.Visible = False
        '
        'Text865
        '
        Me.Text865.Location = New System.Drawing.Point(261, 261)
        Me.Text865.Margin = New System.Windows.Forms.Padding(0)
        Me.Text865.Name = "Text865"
        Me.Text865.Size = New System.Drawing.Size(58, 22)
        Me.Text865.TabIndex = 15733
        Me.Text865.Text = "TextBox1"
        Me.Text865.Visible = False
        '
        'Text864
        '
        Me.Text864.Location = New System.Drawing.Point(253, 253)
        Me.Text864.Margin = New System.Windows.Forms.Padding(0)
        Me.Text864.Name = "Text864"
        Me.Text864.Size = New System.Drawing.Size(58, 22)
        Me.Text864.TabIndex = 15732
        Me.Text864.Text = "TextBox1"
        Me.Text864.Visible = False
        '
        'Text863
        '
        Me.Text863.Location = New System.Drawing.Point(245, 245)
        Me.Text863.Margin = New System.Windows.Forms.Padding(0)
        Me.Text863.Name = "Text863"
        Me.Text863.Size = New System.Drawing.Size(58, 22)
        Me.Text863.TabIndex = 15731
        Me.Text863.Text = "TextBox1"
        Me.Text863.Visible = False
        '
        'Text862
        '
        Me.Text862.Location = New System.Drawing.Point(237, 237)
        Me.Text862.Margin = New System.Windows.Forms.Padding(0)
        Me.Text862.Name = "Text862"
        Me.Text862.Size = New System.Drawing.Size(58, 22)
        Me.Text862.TabIndex = 15730
        Me.Text862.Text = "TextBox1"
        Me.Text862.Visible = False
        '
        'Text861
        '
        Me.Text861.Location = New System.Drawing.Point(229, 229)
        Me.Text861.Margin = New System.Windows.Forms.Padding(0)
        Me.Text861.Name = "Text861"
        Me.Text861.Size = New System.Drawing.Size(58, 22)
        Me.Text861.TabIndex = 15729
        Me.Text861.Text = "TextBox1"
        Me.Text861.Visible = False
        '
        'Text859
        '
        Me.Text859.Location = New System.Drawing.Point(213, 213)
        Me.Text859.Margin = New System.Windows.Forms.Padding(0)
        Me.Text859.Name = "Text859"
        Me.Text859.Size = New System.Drawing.Size(58, 22)
        Me.Text859.TabIndex = 15727
        Me.Text859.Text = "TextBox1"
        Me.Text859.Visible = False
        '
        'Text860
        '
        Me.Text860.Location = New System.Drawing.Point(221, 221)
        Me.Text860.Margin = New System.Windows.Forms.Padding(0)
        Me.Text860.Name = "Text860"
        Me.Text860.Size = New System.Drawing.Size(58, 22)
        Me.Text860.TabIndex = 15728
        Me.Text860.Text = "TextBox1"
        Me.Text860.Visible = False
        '
        'Text858
        '
        Me.Text858.Location = New System.Drawing.Point(205, 205)
        Me.Text858.Margin = New System.Windows.Forms.Padding(0)
        Me.Text858.Name = "Text858"
        Me.Text858.Size = New System.Drawing.Size(58, 22)
        Me.Text858.TabIndex = 15726
        Me.Text858.Text = "TextBox1"
        Me.Text858.Visible = False
        '
        'Text857
        '
        Me.Text857.Location = New System.Drawing.Point(197, 197)
        Me.Text857.Margin = New System.Windows.Forms.Padding(0)
        Me.Text857.Name = "Text857"
        Me.Text857.Size = New System.Drawing.Size(58, 22)
        Me.Text857.TabIndex = 15725
        Me.Text857.Text = "TextBox1"
        Me.Text857.Visible = False
        '
        'Text856
        '
        Me.Text856.Location = New System.Drawing.Point(189, 189)
        Me.Text856.Margin = New System.Windows.Forms.Padding(0)
        Me.Text856.Name = "Text856"
        Me.Text856.Size = New System.Drawing.Size(58, 22)
        Me.Text856.TabIndex = 15724
        Me.Text856.Text = "TextBox1"
        Me.Text856.Visible = False
        '
        'Text855
        '
        Me.Text855.Location = New System.Drawing.Point(181, 181)
        Me.Text855.Margin = New System.Windows.Forms.Padding(0)
        Me.Text855.Name = "Text855"
        Me.Text855.Size = New System.Drawing.Size(58, 22)
        Me.Text855.TabIndex = 15723
        Me.Text855.Text = "TextBox1"
        Me.Text855.Visible = False
        '
        'Text854
        '
        Me.Text854.Location = New System.Drawing.Point(173, 173)
        Me.Text854.Margin = New System.Windows.Forms.Padding(0)
        Me.Text854.Name = "Text854"
        Me.Text854.Size = New System.Drawing.Size(58, 22)
        Me.Text854.TabIndex = 15722
        Me.Text854.Text = "TextBox1"
        Me.Text854.Visible = False
        '
        'Text853
        '
        Me.Text853.Location = New System.Drawing.Point(165, 165)
        Me.Text853.Margin = New System.Windows.Forms.Padding(0)
        Me.Text853.Name = "Text853"
        Me.Text853.Size = New System.Drawing.Size(58, 22)
        Me.Text853.TabIndex = 15721
        Me.Text853.Text = "TextBox1"
        Me.Text853.Visible = False
        '
        'Text852
        '
        Me.Text852.Location = New System.Drawing.Point(157, 157)
        Me.Text852.Margin = New System.Windows.Forms.Padding(0)
        Me.Text852.Name = "Text852"
        Me.Text852.Size = New System.Drawing.Size(58, 22)
        Me.Text852.TabIndex = 15720
        Me.Text852.Text = "TextBox1"
        Me.Text852.Visible = False
        '
        'Text851
        '
        Me.Text851.Location = New System.Drawing.Point(149, 149)
        Me.Text851.Margin = New System.Windows.Forms.Padding(0)
        Me.Text851.Name = "Text851"
        Me.Text851.Size = New System.Drawing.Size(58, 22)
        Me.Text851.TabIndex = 15719
        Me.Text851.Text = "TextBox1"
        Me.Text851.Visible = False
        '
        'Text850
        '
        Me.Text850.Location = New System.Drawing.Point(141, 141)
        Me.Text850.Margin = New System.Windows.Forms.Padding(0)
        Me.Text850.Name = "Text850"
        Me.Text850.Size = New System.Drawing.Size(58, 22)
        Me.Text850.TabIndex = 15718
        Me.Text850.Text = "TextBox1"
        Me.Text850.Visible = False
        '
        'Text849
        '
        Me.Text849.Location = New System.Drawing.Point(133, 133)
        Me.Text849.Margin = New System.Windows.Forms.Padding(0)
        Me.Text849.Name = "Text849"
        Me.Text849.Size = New System.Drawing.Size(58, 22)
        Me.Text849.TabIndex = 15717
        Me.Text849.Text = "TextBox1"
        Me.Text849.Visible = False
        '
        'Text848
        '
        Me.Text848.Location = New System.Drawing.Point(125, 125)
        Me.Text848.Margin = New System.Windows.Forms.Padding(0)
        Me.Text848.Name = "Text848"
        Me.Text848.Size = New System.Drawing.Size(58, 22)
        Me.Text848.TabIndex = 15716
        Me.Text848.Text = "TextBox1"
        Me.Text848.Visible = False
        '
        'Text847
        '
        Me.Text847.Location = New System.Drawing.Point(117, 117)
        Me.Text847.Margin = New System.Windows.Forms.Padding(0)
        Me.Text847.Name = "Text847"
        Me.Text847.Size = New System.Drawing.Size(58, 22)
        Me.Text847.TabIndex = 15715
        Me.Text847.Text = "TextBox1"
        Me.Text847.Visible = False
        '
        'Text846
        '
        Me.Text846.Location = New System.Drawing.Point(109, 109)
        Me.Text846.Margin = New System.Windows.Forms.Padding(0)
        Me.Text846.Name = "Text846"
        Me.Text846.Size = New System.Drawing.Size(58, 22)
        Me.Text846.TabIndex = 15714
        Me.Text846.Text = "TextBox1"
        Me.Text846.Visible = False
        '
        'Text845
        '
        Me.Text845.Location = New System.Drawing.Point(101, 101)
        Me.Text845.Margin = New System.Windows.Forms.Padding(0)
        Me.Text845.Name = "Text845"
        Me.Text845.Size = New System.Drawing.Size(58, 22)
        Me.Text845.TabIndex = 15713
        Me.Text845.Text = "TextBox1"
        Me.Text845.Visible = False
        '
        'Text844
        '
        Me.Text844.Location = New System.Drawing.Point(93, 93)
        Me.Text844.Margin = New System.Windows.Forms.Padding(0)
        Me.Text844.Name = "Text844"
        Me.Text844.Size = New System.Drawing.Size(58, 22)
        Me.Text844.TabIndex = 15712
        Me.Text844.Text = "TextBox1"
        Me.Text844.Visible = False
        '
        'Text843
        '
        Me.Text843.Location = New System.Drawing.Point(85, 85)
        Me.Text843.Margin = New System.Windows.Forms.Padding(0)
        Me.Text843.Name = "Text843"
        Me.Text843.Size = New System.Drawing.Size(58, 22)
        Me.Text843.TabIndex = 15711
        Me.Text843.Text = "TextBox1"
        Me.Text843.Visible = False
        '
        'Text842
        '
        Me.Text842.Location = New System.Drawing.Point(77, 77)
        Me.Text842.Margin = New System.Windows.Forms.Padding(0)
        Me.Text842.Name = "Text842"
        Me.Text842.Size = New System.Drawing.Size(58, 22)
        Me.Text842.TabIndex = 15710
        Me.Text842.Text = "TextBox1"
        Me.Text842.Visible = False
        '
        'Text841
        '
        Me.Text841.Location = New System.Drawing.Point(69, 69)
        Me.Text841.Margin = New System.Windows.Forms.Padding(0)
        Me.Text841.Name = "Text841"
        Me.Text841.Size = New System.Drawing.Size(58, 22)
        Me.Text841.TabIndex = 15709
        Me.Text841.Text = "TextBox1"
        Me.Text841.Visible = False
        '
        'Text840
        '
        Me.Text840.Location = New System.Drawing.Point(61, 61)
        Me.Text840.Margin = New System.Windows.Forms.Padding(0)
        Me.Text840.Name = "Text840"
        Me.Text840.Size = New System.Drawing.Size(58, 22)
        Me.Text840.TabIndex = 15708
        Me.Text840.Text = "TextBox1"
        Me.Text840.Visible = False
        '
        'Text839
        '
        Me.Text839.Location = New System.Drawing.Point(53, 53)
        Me.Text839.Margin = New System.Windows.Forms.Padding(0)
        Me.Text839.Name = "Text839"
        Me.Text839.Size = New System.Drawing.Size(58, 22)
        Me.Text839.TabIndex = 15707
        Me.Text839.Text = "TextBox1"
        Me.Text839.Visible = False
        '
        'Text838
        '
        Me.Text838.Location = New System.Drawing.Point(45, 45)
        Me.Text838.Margin = New System.Windows.Forms.Padding(0)
        Me.Text838.Name = "Text838"
        Me.Text838.Size = New System.Drawing.Size(58, 22)
        Me.Text838.TabIndex = 15706
        Me.Text838.Text = "TextBox1"
        Me.Text838.Visible = False
        '
        'Text837
        '
        Me.Text837.Location = New System.Drawing.Point(37, 37)
        Me.Text837.Margin = New System.Windows.Forms.Padding(0)
        Me.Text837.Name = "Text837"
        Me.Text837.Size = New System.Drawing.Size(58, 22)
        Me.Text837.TabIndex = 15705
        Me.Text837.Text = "TextBox1"
        Me.Text837.Visible = False
        '
        'Text833
        '
        Me.Text833.Location = New System.Drawing.Point(5, 5)
        Me.Text833.Margin = New System.Windows.Forms.Padding(0)
        Me.Text833.Name = "Text833"
        Me.Text833.Size = New System.Drawing.Size(58, 22)
        Me.Text833.TabIndex = 15701
        Me.Text833.Text = "TextBox1"
        Me.Text833.Visible = False
        '
        'Text836
        '
        Me.Text836.Location = New System.Drawing.Point(29, 29)
        Me.Text836.Margin = New System.Windows.Forms.Padding(0)
        Me.Text836.Name = "Text836"
        Me.Text836.Size = New System.Drawing.Size(58, 22)
        Me.Text836.TabIndex = 15704
        Me.Text836.Text = "TextBox1"
        Me.Text836.Visible = False
        '
        'Text835
        '
        Me.Text835.Location = New System.Drawing.Point(21, 21)
        Me.Text835.Margin = New System.Windows.Forms.Padding(0)
        Me.Text835.Name = "Text835"
        Me.Text835.Size = New System.Drawing.Size(58, 22)
        Me.Text835.TabIndex = 15703
        Me.Text835.Text = "TextBox1"
        Me.Text835.Visible = False
        '
        'Text834
        '
        Me.Text834.Location = New System.Drawing.Point(13, 13)
        Me.Text834.Margin = New System.Windows.Forms.Padding(0)
        Me.Text834.Name = "Text834"
        Me.Text834.Size = New System.Drawing.Size(58, 22)
        Me.Text834.TabIndex = 15702
        Me.Text834.Text = "TextBox1"
        Me.Text834.Visible = False
        '
        'Text832
        '
        Me.Text832.Location = New System.Drawing.Point(-3, -3)
        Me.Text832.Margin = New System.Windows.Forms.Padding(0)
        Me.Text832.Name = "Text832"
        Me.Text832.Size = New System.Drawing.Size(58, 22)
        Me.Text832.TabIndex = 15700
        Me.Text832.Text = "TextBox1"
        Me.Text832.Visible = False
        '
        'Text831
        '
        Me.Text831.Location = New System.Drawing.Point(718, 720)
        Me.Text831.Margin = New System.Windows.Forms.Padding(0)
        Me.Text831.Name = "Text831"
        Me.Text831.Size = New System.Drawing.Size(58, 22)
        Me.Text831.TabIndex = 15699
        Me.Text831.Text = "TextBox1"
        Me.Text831.Visible = False
        '
        'Text830
        '
        Me.Text830.Location = New System.Drawing.Point(710, 712)
        Me.Text830.Margin = New System.Windows.Forms.Padding(0)
        Me.Text830.Name = "Text830"
        Me.Text830.Size = New System.Drawing.Size(58, 22)
        Me.Text830.TabIndex = 15698
        Me.Text830.Text = "TextBox1"
        Me.Text830.Visible = False
        '
        'Text829
        '
        Me.Text829.Location = New System.Drawing.Point(702, 704)
        Me.Text829.Margin = New System.Windows.Forms.Padding(0)
        Me.Text829.Name = "Text829"
        Me.Text829.Size = New System.Drawing.Size(58, 22)
        Me.Text829.TabIndex = 15697
        Me.Text829.Text = "TextBox1"
        Me.Text829.Visible = False
        '
        'Text828
        '
        Me.Text828.Location = New System.Drawing.Point(694, 696)
        Me.Text828.Margin = New System.Windows.Forms.Padding(0)
        Me.Text828.Name = "Text828"
        Me.Text828.Size = New System.Drawing.Size(58, 22)
        Me.Text828.TabIndex = 15696
        Me.Text828.Text = "TextBox1"
        Me.Text828.Visible = False
        '
        'Text827
        '
        Me.Text827.Location = New System.Drawing.Point(686, 688)
        Me.Text827.Margin = New System.Windows.Forms.Padding(0)
        Me.Text827.Name = "Text827"
        Me.Text827.Size = New System.Drawing.Size(58, 22)
        Me.Text827.TabIndex = 15695
        Me.Text827.Text = "TextBox1"
        Me.Text827.Visible = False
        '
        'Text826
        '
        Me.Text826.Location = New System.Drawing.Point(678, 680)
        Me.Text826.Margin = New System.Windows.Forms.Padding(0)
        Me.Text826.Name = "Text826"
        Me.Text826.Size = New System.Drawing.Size(58, 22)
        Me.Text826.TabIndex = 15694
        Me.Text826.Text = "TextBox1"
        Me.Text826.Visible = False
        '
        'Text825
        '
        Me.Text825.Location = New System.Drawing.Point(670, 672)
        Me.Text825.Margin = New System.Windows.Forms.Padding(0)
        Me.Text825.Name = "Text825"
        Me.Text825.Size = New System.Drawing.Size(58, 22)
        Me.Text825.TabIndex = 15693
        Me.Text825.Text = "TextBox1"
        Me.Text825.Visible = False
        '
        'Text824
        '
        Me.Text824.Location = New System.Drawing.Point(662, 664)
        Me.Text824.Margin = New System.Windows.Forms.Padding(0)
        Me.Text824.Name = "Text824"
        Me.Text824.Size = New System.Drawing.Size(58, 22)
        Me.Text824.TabIndex = 15692
        Me.Text824.Text = "TextBox1"
        Me.Text824.Visible = False
        '
        'Text823
        '
        Me.Text823.Location = New System.Drawing.Point(654, 656)
        Me.Text823.Margin = New System.Windows.Forms.Padding(0)
        Me.Text823.Name = "Text823"
        Me.Text823.Size = New System.Drawing.Size(58, 22)
        Me.Text823.TabIndex = 15691
        Me.Text823.Text = "TextBox1"
        Me.Text823.Visible = False
        '
        'Text822
        '
        Me.Text822.Location = New System.Drawing.Point(646, 648)
        Me.Text822.Margin = New System.Windows.Forms.Padding(0)
        Me.Text822.Name = "Text822"
        Me.Text822.Size = New System.Drawing.Size(58, 22)
        Me.Text822.TabIndex = 15690
        Me.Text822.Text = "TextBox1"
        Me.Text822.Visible = False
        '
        'CmdSameNo1
        '
        Me.CmdSameNo1.Location = New System.Drawing.Point(349, 352)
        Me.CmdSameNo1.Name = "CmdSameNo1"
        Me.CmdSameNo1.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo1.TabIndex = 15689
        Me.CmdSameNo1.Text = "Button1"
        Me.CmdSameNo1.UseVisualStyleBackColor = True
        Me.CmdSameNo1.Visible = False
        '
        'CmdSameNo0
        '
        Me.CmdSameNo0.Location = New System.Drawing.Point(386, 295)
        Me.CmdSameNo0.Name = "CmdSameNo0"
        Me.CmdSameNo0.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo0.TabIndex = 15688
        Me.CmdSameNo0.Text = "CmdSameNo0"
        Me.CmdSameNo0.UseVisualStyleBackColor = True
        Me.CmdSameNo0.Visible = False
        '
        'FramDes
        '
        Me.FramDes.Controls.Add(Me.OptDes3)
        Me.FramDes.Controls.Add(Me.OptDes2)
        Me.FramDes.Controls.Add(Me.OptDes1)
        Me.FramDes.Controls.Add(Me.OptDes0)
        Me.FramDes.Location = New System.Drawing.Point(8, 191)
        Me.FramDes.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDes.Name = "FramDes"
        Me.FramDes.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDes.Size = New System.Drawing.Size(91, 50)
        Me.FramDes.TabIndex = 14816
        Me.FramDes.TabStop = False
        Me.FramDes.Text = "FramDes"
        Me.FramDes.Visible = False
        '
        'OptDes3
        '
        Me.OptDes3.AutoSize = True
        Me.OptDes3.Location = New System.Drawing.Point(-3, 27)
        Me.OptDes3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes3.Name = "OptDes3"
        Me.OptDes3.Size = New System.Drawing.Size(95, 16)
        Me.OptDes3.TabIndex = 3
        Me.OptDes3.TabStop = True
        Me.OptDes3.Text = "RadioButton1"
        Me.OptDes3.UseVisualStyleBackColor = True
        Me.OptDes3.Visible = False
        '
        'OptDes2
        '
        Me.OptDes2.AutoSize = True
        Me.OptDes2.Location = New System.Drawing.Point(-1, 28)
        Me.OptDes2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes2.Name = "OptDes2"
        Me.OptDes2.Size = New System.Drawing.Size(95, 16)
        Me.OptDes2.TabIndex = 2
        Me.OptDes2.TabStop = True
        Me.OptDes2.Text = "RadioButton1"
        Me.OptDes2.UseVisualStyleBackColor = True
        Me.OptDes2.Visible = False
        '
        'OptDes1
        '
        Me.OptDes1.AutoSize = True
        Me.OptDes1.Location = New System.Drawing.Point(-1, 28)
        Me.OptDes1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes1.Name = "OptDes1"
        Me.OptDes1.Size = New System.Drawing.Size(95, 16)
        Me.OptDes1.TabIndex = 1
        Me.OptDes1.TabStop = True
        Me.OptDes1.Text = "RadioButton1"
        Me.OptDes1.UseVisualStyleBackColor = True
        Me.OptDes1.Visible = False
        '
        'OptDes0
        '
        Me.OptDes0.AutoSize = True
        Me.OptDes0.Location = New System.Drawing.Point(21, 12)
        Me.OptDes0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes0.Name = "OptDes0"
        Me.OptDes0.Size = New System.Drawing.Size(65, 16)
        Me.OptDes0.TabIndex = 0
        Me.OptDes0.TabStop = True
        Me.OptDes0.Text = "OptDes0"
        Me.OptDes0.UseVisualStyleBackColor = True
        Me.OptDes0.Visible = False
        '
        'Cmd23
        '
        Me.Cmd23.Location = New System.Drawing.Point(362, 363)
        Me.Cmd23.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd23.Name = "Cmd23"
        Me.Cmd23.Size = New System.Drawing.Size(51, 20)
        Me.Cmd23.TabIndex = 15635
        Me.Cmd23.Text = "Button1"
        Me.Cmd23.UseVisualStyleBackColor = True
        Me.Cmd23.Visible = False
        '
        'Cmd22
        '
        Me.Cmd22.Location = New System.Drawing.Point(354, 355)
        Me.Cmd22.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd22.Name = "Cmd22"
        Me.Cmd22.Size = New System.Drawing.Size(51, 20)
        Me.Cmd22.TabIndex = 15634
        Me.Cmd22.Text = "Button1"
        Me.Cmd22.UseVisualStyleBackColor = True
        Me.Cmd22.Visible = False
        '
        'Cmd21
        '
        Me.Cmd21.Location = New System.Drawing.Point(346, 347)
        Me.Cmd21.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd21.Name = "Cmd21"
        Me.Cmd21.Size = New System.Drawing.Size(51, 20)
        Me.Cmd21.TabIndex = 15633
        Me.Cmd21.Text = "Button1"
        Me.Cmd21.UseVisualStyleBackColor = True
        Me.Cmd21.Visible = False
        '
        'Cmd20
        '
        Me.Cmd20.Location = New System.Drawing.Point(452, 118)
        Me.Cmd20.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd20.Name = "Cmd20"
        Me.Cmd20.Size = New System.Drawing.Size(51, 20)
        Me.Cmd20.TabIndex = 15632
        Me.Cmd20.Text = "Cmd20"
        Me.Cmd20.UseVisualStyleBackColor = True
        Me.Cmd20.Visible = False
        '
        'CmdToWord
        '
        Me.CmdToWord.Location = New System.Drawing.Point(154, 354)
        Me.CmdToWord.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdToWord.Name = "CmdToWord"
        Me.CmdToWord.Size = New System.Drawing.Size(68, 20)
        Me.CmdToWord.TabIndex = 15631
        Me.CmdToWord.Text = "CmdToWord"
        Me.CmdToWord.UseVisualStyleBackColor = True
        Me.CmdToWord.Visible = False
        '
        'FramPiCsRec
        '
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec2)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec1)
        Me.FramPiCsRec.Controls.Add(Me.OptPSRec0)
        Me.FramPiCsRec.Location = New System.Drawing.Point(639, 419)
        Me.FramPiCsRec.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Name = "FramPiCsRec"
        Me.FramPiCsRec.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPiCsRec.Size = New System.Drawing.Size(93, 46)
        Me.FramPiCsRec.TabIndex = 15630
        Me.FramPiCsRec.TabStop = False
        Me.FramPiCsRec.Text = "FramPiCsRec"
        Me.FramPiCsRec.Visible = False
        '
        'OptPSRec2
        '
        Me.OptPSRec2.AutoSize = True
        Me.OptPSRec2.Location = New System.Drawing.Point(-1, 26)
        Me.OptPSRec2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec2.Name = "OptPSRec2"
        Me.OptPSRec2.Size = New System.Drawing.Size(95, 16)
        Me.OptPSRec2.TabIndex = 2
        Me.OptPSRec2.TabStop = True
        Me.OptPSRec2.Text = "RadioButton1"
        Me.OptPSRec2.UseVisualStyleBackColor = True
        '
        'OptPSRec1
        '
        Me.OptPSRec1.AutoSize = True
        Me.OptPSRec1.Location = New System.Drawing.Point(1, 28)
        Me.OptPSRec1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec1.Name = "OptPSRec1"
        Me.OptPSRec1.Size = New System.Drawing.Size(95, 16)
        Me.OptPSRec1.TabIndex = 1
        Me.OptPSRec1.TabStop = True
        Me.OptPSRec1.Text = "RadioButton1"
        Me.OptPSRec1.UseVisualStyleBackColor = True
        '
        'OptPSRec0
        '
        Me.OptPSRec0.AutoSize = True
        Me.OptPSRec0.Location = New System.Drawing.Point(8, 10)
        Me.OptPSRec0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec0.Name = "OptPSRec0"
        Me.OptPSRec0.Size = New System.Drawing.Size(77, 16)
        Me.OptPSRec0.TabIndex = 0
        Me.OptPSRec0.TabStop = True
        Me.OptPSRec0.Text = "OptPSRec0"
        Me.OptPSRec0.UseVisualStyleBackColor = True
        '
        'FramVer
        '
        Me.FramVer.Controls.Add(Me.OptVer1)
        Me.FramVer.Controls.Add(Me.OptVer0)
        Me.FramVer.Location = New System.Drawing.Point(532, 421)
        Me.FramVer.Margin = New System.Windows.Forms.Padding(0)
        Me.FramVer.Name = "FramVer"
        Me.FramVer.Padding = New System.Windows.Forms.Padding(0)
        Me.FramVer.Size = New System.Drawing.Size(100, 39)
        Me.FramVer.TabIndex = 15629
        Me.FramVer.TabStop = False
        Me.FramVer.Text = "FramVer"
        Me.FramVer.Visible = False
        '
        'OptVer1
        '
        Me.OptVer1.AutoSize = True
        Me.OptVer1.Location = New System.Drawing.Point(1, 22)
        Me.OptVer1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer1.Name = "OptVer1"
        Me.OptVer1.Size = New System.Drawing.Size(95, 16)
        Me.OptVer1.TabIndex = 1
        Me.OptVer1.TabStop = True
        Me.OptVer1.Text = "RadioButton1"
        Me.OptVer1.UseVisualStyleBackColor = True
        Me.OptVer1.Visible = False
        '
        'OptVer0
        '
        Me.OptVer0.AutoSize = True
        Me.OptVer0.Location = New System.Drawing.Point(34, 11)
        Me.OptVer0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer0.Name = "OptVer0"
        Me.OptVer0.Size = New System.Drawing.Size(65, 16)
        Me.OptVer0.TabIndex = 0
        Me.OptVer0.TabStop = True
        Me.OptVer0.Text = "OptVer0"
        Me.OptVer0.UseVisualStyleBackColor = True
        Me.OptVer0.Visible = False
        '
        'Label340
        '
        Me.Label340.AutoSize = True
        Me.Label340.Location = New System.Drawing.Point(-11, -9)
        Me.Label340.Margin = New System.Windows.Forms.Padding(0)
        Me.Label340.Name = "Label340"
        Me.Label340.Size = New System.Drawing.Size(41, 12)
        Me.Label340.TabIndex = 15453
        Me.Label340.Text = "Label1"
        Me.Label340.Visible = False
        '
        'Label339
        '
        Me.Label339.AutoSize = True
        Me.Label339.Location = New System.Drawing.Point(-11, -9)
        Me.Label339.Margin = New System.Windows.Forms.Padding(0)
        Me.Label339.Name = "Label339"
        Me.Label339.Size = New System.Drawing.Size(41, 12)
        Me.Label339.TabIndex = 15452
        Me.Label339.Text = "Label1"
        Me.Label339.Visible = False
        '
        'Label338
        '
        Me.Label338.AutoSize = True
        Me.Label338.Location = New System.Drawing.Point(-11, -9)
        Me.Label338.Margin = New System.Windows.Forms.Padding(0)
        Me.Label338.Name = "Label338"
        Me.Label338.Size = New System.Drawing.Size(41, 12)
        Me.Label338.TabIndex = 15451
        Me.Label338.Text = "Label1"
        Me.Label338.Visible = False
        '
        'Label337
        '
        Me.Label337.AutoSize = True
        Me.Label337.Location = New System.Drawing.Point(-11, -9)
        Me.Label337.Margin = New System.Windows.Forms.Padding(0)
        Me.Label337.Name = "Label337"
        Me.Label337.Size = New System.Drawing.Size(41, 12)
        Me.Label337.TabIndex = 15450
        Me.Label337.Text = "Label1"
        Me.Label337.Visible = False
        '
        'Label336
        '
        Me.Label336.AutoSize = True
        Me.Label336.Location = New System.Drawing.Point(-11, -9)
        Me.Label336.Margin = New System.Windows.Forms.Padding(0)
        Me.Label336.Name = "Label336"
        Me.Label336.Size = New System.Drawing.Size(41, 12)
        Me.Label336.TabIndex = 15449
        Me.Label336.Text = "Label1"
        Me.Label336.Visible = False
        '
        'Label335
        '
        Me.Label335.AutoSize = True
        Me.Label335.Location = New System.Drawing.Point(-11, -9)
        Me.Label335.Margin = New System.Windows.Forms.Padding(0)
        Me.Label335.Name = "Label335"
        Me.Label335.Size = New System.Drawing.Size(41, 12)
        Me.Label335.TabIndex = 15448
        Me.Label335.Text = "Label1"
        Me.Label335.Visible = False
        '
        'Label334
        '
        Me.Label334.AutoSize = True
        Me.Label334.Location = New System.Drawing.Point(-11, -9)
        Me.Label334.Margin = New System.Windows.Forms.Padding(0)
        Me.Label334.Name = "Label334"
        Me.Label334.Size = New System.Drawing.Size(41, 12)
        Me.Label334.TabIndex = 15447
        Me.Label334.Text = "Label1"
        Me.Label334.Visible = False
        '
        'Label333
        '
        Me.Label333.AutoSize = True
        Me.Label333.Location = New System.Drawing.Point(-11, -9)
        Me.Label333.Margin = New System.Windows.Forms.Padding(0)
        Me.Label333.Name = "Label333"
        Me.Label333.Size = New System.Drawing.Size(41, 12)
        Me.Label333.TabIndex = 15446
        Me.Label333.Text = "Label1"
        Me.Label333.Visible = False
        '
        'Label332
        '
        Me.Label332.AutoSize = True
        Me.Label332.Location = New System.Drawing.Point(-11, -9)
        Me.Label332.Margin = New System.Windows.Forms.Padding(0)
        Me.Label332.Name = "Label332"
        Me.Label332.Size = New System.Drawing.Size(41, 12)
        Me.Label332.TabIndex = 15445
        Me.Label332.Text = "Label1"
        Me.Label332.Visible = False
        '
        'Label331
        '
        Me.Label331.AutoSize = True
        Me.Label331.Location = New System.Drawing.Point(-11, -9)
        Me.Label331.Margin = New System.Windows.Forms.Padding(0)
        Me.Label331.Name = "Label331"
        Me.Label331.Size = New System.Drawing.Size(41, 12)
        Me.Label331.TabIndex = 15444
        Me.Label331.Text = "Label1"
        Me.Label331.Visible = False
        '
        'Label330
        '
        Me.Label330.AutoSize = True
        Me.Label330.Location = New System.Drawing.Point(-11, -9)
        Me.Label330.Margin = New System.Windows.Forms.Padding(0)
        Me.Label330.Name = "Label330"
        Me.Label330.Size = New System.Drawing.Size(41, 12)
        Me.Label330.TabIndex = 15443
        Me.Label330.Text = "Label1"
        Me.Label330.Visible = False
        '
        'Label329
        '
        Me.Label329.AutoSize = True
        Me.Label329.Location = New System.Drawing.Point(-11, -9)
        Me.Label329.Margin = New System.Windows.Forms.Padding(0)
        Me.Label329.Name = "Label329"
        Me.Label329.Size = New System.Drawing.Size(41, 12)
        Me.Label329.TabIndex = 15442
        Me.Label329.Text = "Label1"
        Me.Label329.Visible = False
        '
        'Label328
        '
        Me.Label328.AutoSize = True
        Me.Label328.Location = New System.Drawing.Point(-11, -9)
        Me.Label328.Margin = New System.Windows.Forms.Padding(0)
        Me.Label328.Name = "Label328"
        Me.Label328.Size = New System.Drawing.Size(41, 12)
        Me.Label328.TabIndex = 15441
        Me.Label328.Text = "Label1"
        Me.Label328.Visible = False
        '
        'Label327
        '
        Me.Label327.AutoSize = True
        Me.Label327.Location = New System.Drawing.Point(-11, -9)
        Me.Label327.Margin = New System.Windows.Forms.Padding(0)
        Me.Label327.Name = "Label327"
        Me.Label327.Size = New System.Drawing.Size(41, 12)
        Me.Label327.TabIndex = 15440
        Me.Label327.Text = "Label1"
        Me.Label327.Visible = False
        '
        'Label326
        '
        Me.Label326.AutoSize = True
        Me.Label326.Location = New System.Drawing.Point(-11, -9)
        Me.Label326.Margin = New System.Windows.Forms.Padding(0)
        Me.Label326.Name = "Label326"
        Me.Label326.Size = New System.Drawing.Size(41, 12)
        Me.Label326.TabIndex = 15439
        Me.Label326.Text = "Label1"
        Me.Label326.Visible = False
        '
        'Label325
        '
        Me.Label325.AutoSize = True
        Me.Label325.Location = New System.Drawing.Point(-11, -9)
        Me.Label325.Margin = New System.Windows.Forms.Padding(0)
        Me.Label325.Name = "Label325"
        Me.Label325.Size = New System.Drawing.Size(41, 12)
        Me.Label325.TabIndex = 15438
        Me.Label325.Text = "Label1"
        Me.Label325.Visible = False
        '
        'Label324
        '
        Me.Label324.AutoSize = True
        Me.Label324.Location = New System.Drawing.Point(-11, -9)
        Me.Label324.Margin = New System.Windows.Forms.Padding(0)
        Me.Label324.Name = "Label324"
        Me.Label324.Size = New System.Drawing.Size(41, 12)
        Me.Label324.TabIndex = 15437
        Me.Label324.Text = "Label1"
        Me.Label324.Visible = False
        '
        'Label323
        '
        Me.Label323.AutoSize = True
        Me.Label323.Location = New System.Drawing.Point(-11, -9)
        Me.Label323.Margin = New System.Windows.Forms.Padding(0)
        Me.Label323.Name = "Label323"
        Me.Label323.Size = New System.Drawing.Size(41, 12)
        Me.Label323.TabIndex = 15436
        Me.Label323.Text = "Label1"
        Me.Label323.Visible = False
        '
        'Label322
        '
        Me.Label322.AutoSize = True
        Me.Label322.Location = New System.Drawing.Point(-11, -9)
        Me.Label322.Margin = New System.Windows.Forms.Padding(0)
        Me.Label322.Name = "Label322"
        Me.Label322.Size = New System.Drawing.Size(41, 12)
        Me.Label322.TabIndex = 15435
        Me.Label322.Text = "Label1"
        Me.Label322.Visible = False
        '
        'Label321
        '
        Me.Label321.AutoSize = True
        Me.Label321.Location = New System.Drawing.Point(-11, -9)
        Me.Label321.Margin = New System.Windows.Forms.Padding(0)
        Me.Label321.Name = "Label321"
        Me.Label321.Size = New System.Drawing.Size(41, 12)
        Me.Label321.TabIndex = 15434
        Me.Label321.Text = "Label1"
        Me.Label321.Visible = False
        '
        'Label320
        '
        Me.Label320.AutoSize = True
        Me.Label320.Location = New System.Drawing.Point(-11, -9)
        Me.Label320.Margin = New System.Windows.Forms.Padding(0)
        Me.Label320.Name = "Label320"
        Me.Label320.Size = New System.Drawing.Size(41, 12)
        Me.Label320.TabIndex = 15433
        Me.Label320.Text = "Label1"
        Me.Label320.Visible = False
        '
        'Label319
        '
        Me.Label319.AutoSize = True
        Me.Label319.Location = New System.Drawing.Point(-11, -9)
        Me.Label319.Margin = New System.Windows.Forms.Padding(0)
        Me.Label319.Name = "Label319"
        Me.Label319.Size = New System.Drawing.Size(41, 12)
        Me.Label319.TabIndex = 15432
        Me.Label319.Text = "Label1"
        Me.Label319.Visible = False
        '
        'Label318
        '
        Me.Label318.AutoSize = True
        Me.Label318.Location = New System.Drawing.Point(-11, -9)
        Me.Label318.Margin = New System.Windows.Forms.Padding(0)
        Me.Label318.Name = "Label318"
        Me.Label318.Size = New System.Drawing.Size(41, 12)
        Me.Label318.TabIndex = 15431
        Me.Label318.Text = "Label1"
        Me.Label318.Visible = False
        '
        'Label317
        '
        Me.Label317.AutoSize = True
        Me.Label317.Location = New System.Drawing.Point(-11, -9)
        Me.Label317.Margin = New System.Windows.Forms.Padding(0)
        Me.Label317.Name = "Label317"
        Me.Label317.Size = New System.Drawing.Size(41, 12)
        Me.Label317.TabIndex = 15430
        Me.Label317.Text = "Label1"
        Me.Label317.Visible = False
        '
        'Label316
        '
        Me.Label316.AutoSize = True
        Me.Label316.Location = New System.Drawing.Point(-11, -9)
        Me.Label316.Margin = New System.Windows.Forms.Padding(0)
        Me.Label316.Name = "Label316"
        Me.Label316.Size = New System.Drawing.Size(41, 12)
        Me.Label316.TabIndex = 15429
        Me.Label316.Text = "Label1"
        Me.Label316.Visible = False
        '
        'Label315
        '
        Me.Label315.AutoSize = True
        Me.Label315.Location = New System.Drawing.Point(-11, -9)
        Me.Label315.Margin = New System.Windows.Forms.Padding(0)
        Me.Label315.Name = "Label315"
        Me.Label315.Size = New System.Drawing.Size(41, 12)
        Me.Label315.TabIndex = 15428
        Me.Label315.Text = "Label1"
        Me.Label315.Visible = False
        '
        'Label314
        '
        Me.Label314.AutoSize = True
        Me.Label314.Location = New System.Drawing.Point(-11, -9)
        Me.Label314.Margin = New System.Windows.Forms.Padding(0)
        Me.Label314.Name = "Label314"
        Me.Label314.Size = New System.Drawing.Size(41, 12)
        Me.Label314.TabIndex = 15427
        Me.Label314.Text = "Label1"
        Me.Label314.Visible = False
        '
        'Label313
        '
        Me.Label313.AutoSize = True
        Me.Label313.Location = New System.Drawing.Point(-11, -9)
        Me.Label313.Margin = New System.Windows.Forms.Padding(0)
    End Sub

End Class
