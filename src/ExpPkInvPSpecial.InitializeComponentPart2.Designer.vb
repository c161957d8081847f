Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'OptOmk2
        '
        Me.OptOmk2.UseVisualStyleBackColor = True
        Me.OptOmk2.Visible = False
        '
        'OptOmk1
        '
        Me.OptOmk1.AutoSize = True
        Me.OptOmk1.Location = New System.Drawing.Point(20, 15)
        Me.OptOmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptOmk1.Name = "OptOmk1"
        Me.OptOmk1.Size = New System.Drawing.Size(69, 16)
        Me.OptOmk1.TabIndex = 0
        Me.OptOmk1.TabStop = True
        Me.OptOmk1.Text = "OptOmk1"
        Me.OptOmk1.UseVisualStyleBackColor = True
        Me.OptOmk1.Visible = False
        '
        'OptDpt10
        '
        Me.OptDpt10.AutoSize = True
        Me.OptDpt10.Location = New System.Drawing.Point(14, 35)
        Me.OptDpt10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt10.Name = "OptDpt10"
        Me.OptDpt10.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt10.TabIndex = 10
        Me.OptDpt10.TabStop = True
        Me.OptDpt10.Text = "RadioButton1"
        Me.OptDpt10.UseVisualStyleBackColor = True
        Me.OptDpt10.Visible = False
        '
        'OptSign1
        '
        Me.OptSign1.AutoSize = True
        Me.OptSign1.Location = New System.Drawing.Point(-1, 26)
        Me.OptSign1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptSign1.Name = "OptSign1"
        Me.OptSign1.Size = New System.Drawing.Size(89, 16)
        Me.OptSign1.TabIndex = 1
        Me.OptSign1.TabStop = True
        Me.OptSign1.Text = "RadioButton1"
        Me.OptSign1.UseVisualStyleBackColor = True
        Me.OptSign1.Visible = False
        '
        'OptPrtKind2
        '
        Me.OptPrtKind2.AutoSize = True
        Me.OptPrtKind2.Location = New System.Drawing.Point(-2, 30)
        Me.OptPrtKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPrtKind2.Name = "OptPrtKind2"
        Me.OptPrtKind2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptPrtKind1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptPrtKind0.Size = New System.Drawing.Size(82, 16)
        Me.OptPrtKind0.TabIndex = 0
        Me.OptPrtKind0.TabStop = True
        Me.OptPrtKind0.Text = "OptPrtKind0"
        Me.OptPrtKind0.UseVisualStyleBackColor = True
        Me.OptPrtKind0.Visible = False
        '
        'OptWord5
        '
        Me.OptWord5.AutoSize = True
        Me.OptWord5.Location = New System.Drawing.Point(5, 33)
        Me.OptWord5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWord5.Name = "OptWord5"
        Me.OptWord5.Size = New System.Drawing.Size(89, 16)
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
        Me.OptWord4.Size = New System.Drawing.Size(89, 16)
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
        Me.OptWord3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptWord2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptWord1.Size = New System.Drawing.Size(89, 16)
        Me.OptWord1.TabIndex = 1
        Me.OptWord1.TabStop = True
        Me.OptWord1.Text = "RadioButton1"
        Me.OptWord1.UseVisualStyleBackColor = True
        Me.OptWord1.Visible = False
        '
        'OptSign0
        '
        Me.OptSign0.AutoSize = True
        Me.OptSign0.Location = New System.Drawing.Point(15, 15)
        Me.OptSign0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptSign0.Name = "OptSign0"
        Me.OptSign0.Size = New System.Drawing.Size(67, 16)
        Me.OptSign0.TabIndex = 0
        Me.OptSign0.TabStop = True
        Me.OptSign0.Text = "OptSign0"
        Me.OptSign0.UseVisualStyleBackColor = True
        Me.OptSign0.Visible = False
        '
        'OptKind3
        '
        Me.OptKind3.AutoSize = True
        Me.OptKind3.Location = New System.Drawing.Point(-6, 30)
        Me.OptKind3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind3.Name = "OptKind3"
        Me.OptKind3.Size = New System.Drawing.Size(89, 16)
        Me.OptKind3.TabIndex = 3
        Me.OptKind3.TabStop = True
        Me.OptKind3.Text = "RadioButton1"
        Me.OptKind3.UseVisualStyleBackColor = True
        Me.OptKind3.Visible = False
        '
        'OptDpt6
        '
        Me.OptDpt6.AutoSize = True
        Me.OptDpt6.Location = New System.Drawing.Point(12, 37)
        Me.OptDpt6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt6.Name = "OptDpt6"
        Me.OptDpt6.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt6.TabIndex = 6
        Me.OptDpt6.TabStop = True
        Me.OptDpt6.Text = "RadioButton1"
        Me.OptDpt6.UseVisualStyleBackColor = True
        Me.OptDpt6.Visible = False
        '
        'Optkind4
        '
        Me.Optkind4.AutoSize = True
        Me.Optkind4.Location = New System.Drawing.Point(-6, 31)
        Me.Optkind4.Margin = New System.Windows.Forms.Padding(0)
        Me.Optkind4.Name = "Optkind4"
        Me.Optkind4.Size = New System.Drawing.Size(89, 16)
        Me.Optkind4.TabIndex = 4
        Me.Optkind4.TabStop = True
        Me.Optkind4.Text = "RadioButton1"
        Me.Optkind4.UseVisualStyleBackColor = True
        Me.Optkind4.Visible = False
        '
        'OptKind2
        '
        Me.OptKind2.AutoSize = True
        Me.OptKind2.Location = New System.Drawing.Point(-6, 31)
        Me.OptKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind2.Name = "OptKind2"
        Me.OptKind2.Size = New System.Drawing.Size(89, 16)
        Me.OptKind2.TabIndex = 2
        Me.OptKind2.TabStop = True
        Me.OptKind2.Text = "RadioButton1"
        Me.OptKind2.UseVisualStyleBackColor = True
        Me.OptKind2.Visible = False
        '
        'OptKind1
        '
        Me.OptKind1.AutoSize = True
        Me.OptKind1.Location = New System.Drawing.Point(-6, 34)
        Me.OptKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind1.Name = "OptKind1"
        Me.OptKind1.Size = New System.Drawing.Size(89, 16)
        Me.OptKind1.TabIndex = 1
        Me.OptKind1.TabStop = True
        Me.OptKind1.Text = "RadioButton1"
        Me.OptKind1.UseVisualStyleBackColor = True
        Me.OptKind1.Visible = False
        '
        'OptKind0
        '
        Me.OptKind0.AutoSize = True
        Me.OptKind0.Location = New System.Drawing.Point(15, 9)
        Me.OptKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind0.Name = "OptKind0"
        Me.OptKind0.Size = New System.Drawing.Size(69, 16)
        Me.OptKind0.TabIndex = 0
        Me.OptKind0.TabStop = True
        Me.OptKind0.Text = "OptKind0"
        Me.OptKind0.UseVisualStyleBackColor = True
        Me.OptKind0.Visible = False
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'OptNoStd
        '
        Me.OptNoStd.AutoSize = True
        Me.OptNoStd.Location = New System.Drawing.Point(6, 27)
        Me.OptNoStd.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNoStd.Name = "OptNoStd"
        Me.OptNoStd.Size = New System.Drawing.Size(69, 16)
        Me.OptNoStd.TabIndex = 1
        Me.OptNoStd.TabStop = True
        Me.OptNoStd.Text = "OptNoStd"
        Me.OptNoStd.UseVisualStyleBackColor = True
        Me.OptNoStd.Visible = False
        '
        'OptStdPk
        '
        Me.OptStdPk.AutoSize = True
        Me.OptStdPk.Location = New System.Drawing.Point(17, 11)
        Me.OptStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStdPk.Name = "OptStdPk"
        Me.OptStdPk.Size = New System.Drawing.Size(67, 16)
        Me.OptStdPk.TabIndex = 0
        Me.OptStdPk.TabStop = True
        Me.OptStdPk.Text = "OptStdPk"
        Me.OptStdPk.UseVisualStyleBackColor = True
        Me.OptStdPk.Visible = False
        '
        'OptWhouse
        '
        Me.OptWhouse.AutoSize = True
        Me.OptWhouse.Location = New System.Drawing.Point(13, 26)
        Me.OptWhouse.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWhouse.Name = "OptWhouse"
        Me.OptWhouse.Size = New System.Drawing.Size(78, 16)
        Me.OptWhouse.TabIndex = 1
        Me.OptWhouse.TabStop = True
        Me.OptWhouse.Text = "OptWhouse"
        Me.OptWhouse.UseVisualStyleBackColor = True
        Me.OptWhouse.Visible = False
        '
        'OptFcty
        '
        Me.OptFcty.AutoSize = True
        Me.OptFcty.Location = New System.Drawing.Point(18, 13)
        Me.OptFcty.Margin = New System.Windows.Forms.Padding(0)
        Me.OptFcty.Name = "OptFcty"
        Me.OptFcty.Size = New System.Drawing.Size(60, 16)
        Me.OptFcty.TabIndex = 0
        Me.OptFcty.TabStop = True
        Me.OptFcty.Text = "OptFcty"
        Me.OptFcty.UseVisualStyleBackColor = True
        Me.OptFcty.Visible = False
        '
        'LabelBar
        '
        Me.LabelBar.AutoSize = True
        Me.LabelBar.Location = New System.Drawing.Point(11, 41)
        Me.LabelBar.Name = "LabelBar"
        Me.LabelBar.Size = New System.Drawing.Size(48, 12)
        Me.LabelBar.TabIndex = 1
        Me.LabelBar.Text = "LabelBar"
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
        'OptDpt5
        '
        Me.OptDpt5.AutoSize = True
        Me.OptDpt5.Location = New System.Drawing.Point(22, 41)
        Me.OptDpt5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt5.Name = "OptDpt5"
        Me.OptDpt5.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDpt4.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDpt3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDpt2.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt2.TabIndex = 2
        Me.OptDpt2.TabStop = True
        Me.OptDpt2.Text = "RadioButton1"
        Me.OptDpt2.UseVisualStyleBackColor = True
        Me.OptDpt2.Visible = False
        '
        'OptDpt1
        '
        Me.OptDpt1.AutoSize = True
        Me.OptDpt1.Location = New System.Drawing.Point(8, 35)
        Me.OptDpt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt1.Name = "OptDpt1"
        Me.OptDpt1.Size = New System.Drawing.Size(89, 16)
        Me.OptDpt1.TabIndex = 1
        Me.OptDpt1.TabStop = True
        Me.OptDpt1.Text = "RadioButton1"
        Me.OptDpt1.UseVisualStyleBackColor = True
        Me.OptDpt1.Visible = False
        '
        'OptDpt0
        '
        Me.OptDpt0.AutoSize = True
        Me.OptDpt0.Location = New System.Drawing.Point(41, 10)
        Me.OptDpt0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt0.Name = "OptDpt0"
        Me.OptDpt0.Size = New System.Drawing.Size(63, 16)
        Me.OptDpt0.TabIndex = 0
        Me.OptDpt0.TabStop = True
        Me.OptDpt0.Text = "OptDpt0"
        Me.OptDpt0.UseVisualStyleBackColor = True
        Me.OptDpt0.Visible = False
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
        'OptPaper1
        '
        Me.OptPaper1.AutoSize = True
        Me.OptPaper1.Location = New System.Drawing.Point(2, 22)
        Me.OptPaper1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPaper1.Name = "OptPaper1"
        Me.OptPaper1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptPaper0.Size = New System.Drawing.Size(72, 16)
        Me.OptPaper0.TabIndex = 0
        Me.OptPaper0.TabStop = True
        Me.OptPaper0.Text = "OptPaper0"
        Me.OptPaper0.UseVisualStyleBackColor = True
        Me.OptPaper0.Visible = False
        '
        'OptBnd1
        '
        Me.OptBnd1.AutoSize = True
        Me.OptBnd1.Location = New System.Drawing.Point(27, 18)
        Me.OptBnd1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptBnd1.Name = "OptBnd1"
        Me.OptBnd1.Size = New System.Drawing.Size(66, 16)
        Me.OptBnd1.TabIndex = 0
        Me.OptBnd1.TabStop = True
        Me.OptBnd1.Text = "OptBnd1"
        Me.OptBnd1.UseVisualStyleBackColor = True
        Me.OptBnd1.Visible = False
        '
        'OptRmk1
        '
        Me.OptRmk1.AutoSize = True
        Me.OptRmk1.Location = New System.Drawing.Point(-4, 33)
        Me.OptRmk1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptRmk1.Name = "OptRmk1"
        Me.OptRmk1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptRmk0.Size = New System.Drawing.Size(69, 16)
        Me.OptRmk0.TabIndex = 0
        Me.OptRmk0.TabStop = True
        Me.OptRmk0.Text = "OptRmk0"
        Me.OptRmk0.UseVisualStyleBackColor = True
        Me.OptRmk0.Visible = False
        '
        'OptDes3
        '
        Me.OptDes3.AutoSize = True
        Me.OptDes3.Location = New System.Drawing.Point(-3, 27)
        Me.OptDes3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDes3.Name = "OptDes3"
        Me.OptDes3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDes2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDes1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDes0.Size = New System.Drawing.Size(63, 16)
        Me.OptDes0.TabIndex = 0
        Me.OptDes0.TabStop = True
        Me.OptDes0.Text = "OptDes0"
        Me.OptDes0.UseVisualStyleBackColor = True
        Me.OptDes0.Visible = False
        '
        'OptPSRec2
        '
        Me.OptPSRec2.AutoSize = True
        Me.OptPSRec2.Location = New System.Drawing.Point(-1, 26)
        Me.OptPSRec2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptPSRec2.Name = "OptPSRec2"
        Me.OptPSRec2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptPSRec1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptPSRec0.Size = New System.Drawing.Size(76, 16)
        Me.OptPSRec0.TabIndex = 0
        Me.OptPSRec0.TabStop = True
        Me.OptPSRec0.Text = "OptPSRec0"
        Me.OptPSRec0.UseVisualStyleBackColor = True
        '
        'OptVer1
        '
        Me.OptVer1.AutoSize = True
        Me.OptVer1.Location = New System.Drawing.Point(1, 22)
        Me.OptVer1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptVer1.Name = "OptVer1"
        Me.OptVer1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptVer0.Size = New System.Drawing.Size(63, 16)
        Me.OptVer0.TabIndex = 0
        Me.OptVer0.TabStop = True
        Me.OptVer0.Text = "OptVer0"
        Me.OptVer0.UseVisualStyleBackColor = True
        Me.OptVer0.Visible = False
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'PanelBar
        '
        Me.PanelBar.Controls.Add(Me.LabelBar)
        Me.PanelBar.Controls.Add(Me.ProgressBar1)
        Me.PanelBar.Location = New System.Drawing.Point(102, 490)
        Me.PanelBar.Name = "PanelBar"
        Me.PanelBar.Size = New System.Drawing.Size(71, 66)
        Me.PanelBar.TabIndex = 16770
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 15)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(56, 9)
        Me.ProgressBar1.TabIndex = 0
        '
        'Text8106
        '
        Me.Text8106.Location = New System.Drawing.Point(401, 387)
        Me.Text8106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8106.Name = "Text8106"
        Me.Text8106.Size = New System.Drawing.Size(58, 22)
        Me.Text8106.TabIndex = 16769
        Me.Text8106.Text = "Text8106"
        Me.Text8106.Visible = False
        '
        'Text8105
        '
        Me.Text8105.Location = New System.Drawing.Point(393, 379)
        Me.Text8105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8105.Name = "Text8105"
        Me.Text8105.Size = New System.Drawing.Size(58, 22)
        Me.Text8105.TabIndex = 16768
        Me.Text8105.Text = "Text8105"
        Me.Text8105.Visible = False
        '
        'OptBnd2
        '
        Me.OptBnd2.AutoSize = True
        Me.OptBnd2.Location = New System.Drawing.Point(5, 39)
        Me.OptBnd2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptBnd2.Name = "OptBnd2"
        Me.OptBnd2.Size = New System.Drawing.Size(89, 16)
        Me.OptBnd2.TabIndex = 1
        Me.OptBnd2.TabStop = True
        Me.OptBnd2.Text = "RadioButton1"
        Me.OptBnd2.UseVisualStyleBackColor = True
        Me.OptBnd2.Visible = False
        '
        'OptAcnt2
        '
        Me.OptAcnt2.AutoSize = True
        Me.OptAcnt2.Location = New System.Drawing.Point(-1, 28)
        Me.OptAcnt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt2.Name = "OptAcnt2"
        Me.OptAcnt2.Size = New System.Drawing.Size(89, 16)
        Me.OptAcnt2.TabIndex = 1
        Me.OptAcnt2.TabStop = True
        Me.OptAcnt2.Text = "RadioButton1"
        Me.OptAcnt2.UseVisualStyleBackColor = True
        Me.OptAcnt2.Visible = False
        '
        'OptDocKind20
        '
        Me.OptDocKind20.AutoSize = True
        Me.OptDocKind20.Location = New System.Drawing.Point(16, 51)
        Me.OptDocKind20.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind20.Name = "OptDocKind20"
        Me.OptDocKind20.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind19.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind18.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind17.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind16.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind15.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind14.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind13.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind12.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind11.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind10.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind9.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind8.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind7.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind6.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind5.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind4.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind3.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind1.Size = New System.Drawing.Size(89, 16)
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
        Me.OptDocKind0.Size = New System.Drawing.Size(88, 16)
        Me.OptDocKind0.TabIndex = 8328
        Me.OptDocKind0.TabStop = True
        Me.OptDocKind0.Text = "OptDocKind0"
        Me.OptDocKind0.UseVisualStyleBackColor = True
        Me.OptDocKind0.Visible = False
        '
        'OptAcnt1
        '
        Me.OptAcnt1.AutoSize = True
        Me.OptAcnt1.Location = New System.Drawing.Point(27, 15)
        Me.OptAcnt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt1.Name = "OptAcnt1"
        Me.OptAcnt1.Size = New System.Drawing.Size(68, 16)
        Me.OptAcnt1.TabIndex = 0
        Me.OptAcnt1.TabStop = True
        Me.OptAcnt1.Text = "OptAcnt1"
        Me.OptAcnt1.UseVisualStyleBackColor = True
        Me.OptAcnt1.Visible = False
        '
        'OptStk2
        '
        Me.OptStk2.AutoSize = True
        Me.OptStk2.Location = New System.Drawing.Point(0, 23)
        Me.OptStk2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStk2.Name = "OptStk2"
        Me.OptStk2.Size = New System.Drawing.Size(89, 16)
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
        Me.OptStk1.Size = New System.Drawing.Size(61, 16)
        Me.OptStk1.TabIndex = 0
        Me.OptStk1.TabStop = True
        Me.OptStk1.Text = "OptStk1"
        Me.OptStk1.UseVisualStyleBackColor = True
        Me.OptStk1.Visible = False
        '
        'Text625
        '
        Me.Text625.Location = New System.Drawing.Point(385, 371)
        Me.Text625.Margin = New System.Windows.Forms.Padding(0)
        Me.Text625.Name = "Text625"
        Me.Text625.Size = New System.Drawing.Size(58, 22)
        Me.Text625.TabIndex = 16767
        Me.Text625.Text = "TextBox1"
        Me.Text625.Visible = False
        '
        'OptDci2
        '
        Me.OptDci2.AutoSize = True
        Me.OptDci2.Location = New System.Drawing.Point(0, 30)
        Me.OptDci2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci2.Name = "OptDci2"
        Me.OptDci2.Size = New System.Drawing.Size(89, 16)
        Me.OptDci2.TabIndex = 2
        Me.OptDci2.TabStop = True
        Me.OptDci2.Text = "RadioButton1"
        Me.OptDci2.UseVisualStyleBackColor = True
        Me.OptDci2.Visible = False
        '
        'Text622
        '
        Me.Text622.Location = New System.Drawing.Point(361, 347)
        Me.Text622.Margin = New System.Windows.Forms.Padding(0)
        Me.Text622.Name = "Text622"
        Me.Text622.Size = New System.Drawing.Size(58, 22)
        Me.Text622.TabIndex = 16764
        Me.Text622.Text = "TextBox1"
        Me.Text622.Visible = False
        '
        'Text621
        '
        Me.Text621.Location = New System.Drawing.Point(353, 339)
        Me.Text621.Margin = New System.Windows.Forms.Padding(0)
        Me.Text621.Name = "Text621"
        Me.Text621.Size = New System.Drawing.Size(58, 22)
        Me.Text621.TabIndex = 16763
        Me.Text621.Text = "TextBox1"
        Me.Text621.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(351, 335)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 12)
        Me.Label11.TabIndex = 16240
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Text624
        '
        Me.Text624.Location = New System.Drawing.Point(377, 363)
        Me.Text624.Margin = New System.Windows.Forms.Padding(0)
        Me.Text624.Name = "Text624"
        Me.Text624.Size = New System.Drawing.Size(58, 22)
        Me.Text624.TabIndex = 16766
        Me.Text624.Text = "TextBox1"
        Me.Text624.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(359, 343)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 12)
        Me.Label12.TabIndex = 16241
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(574, 564)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 18)
        Me.Cmd08.TabIndex = 16238
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'CmdOdQtSt3
        '
        Me.CmdOdQtSt3.Location = New System.Drawing.Point(354, 349)
        Me.CmdOdQtSt3.Name = "CmdOdQtSt3"
        Me.CmdOdQtSt3.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt3.TabIndex = 16237
        Me.CmdOdQtSt3.Text = "Button1"
        Me.CmdOdQtSt3.UseVisualStyleBackColor = True
        Me.CmdOdQtSt3.Visible = False
        '
        'CmdOdQtSt2
        '
        Me.CmdOdQtSt2.Location = New System.Drawing.Point(346, 341)
        Me.CmdOdQtSt2.Name = "CmdOdQtSt2"
        Me.CmdOdQtSt2.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt2.TabIndex = 16236
        Me.CmdOdQtSt2.Text = "Button1"
        Me.CmdOdQtSt2.UseVisualStyleBackColor = True
        Me.CmdOdQtSt2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(375, 359)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 12)
        Me.Label14.TabIndex = 16243
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'OptDci5
        '
        Me.OptDci5.AutoSize = True
        Me.OptDci5.Location = New System.Drawing.Point(2, 18)
        Me.OptDci5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci5.Name = "OptDci5"
        Me.OptDci5.Size = New System.Drawing.Size(89, 16)
        Me.OptDci5.TabIndex = 6947
        Me.OptDci5.TabStop = True
        Me.OptDci5.Text = "RadioButton1"
        Me.OptDci5.UseVisualStyleBackColor = True
        Me.OptDci5.Visible = False
        '
        'OptDci4
        '
        Me.OptDci4.AutoSize = True
        Me.OptDci4.Location = New System.Drawing.Point(0, 27)
        Me.OptDci4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci4.Name = "OptDci4"
        Me.OptDci4.Size = New System.Drawing.Size(89, 16)
        Me.OptDci4.TabIndex = 4
        Me.OptDci4.TabStop = True
        Me.OptDci4.Text = "RadioButton1"
        Me.OptDci4.UseVisualStyleBackColor = True
        Me.OptDci4.Visible = False
        '
        'OptIndex1
        '
        Me.OptIndex1.AutoSize = True
        Me.OptIndex1.Location = New System.Drawing.Point(0, 30)
        Me.OptIndex1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex1.Name = "OptIndex1"
        Me.OptIndex1.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex1.TabIndex = 1
        Me.OptIndex1.TabStop = True
        Me.OptIndex1.Text = "RadioButton1"
        Me.OptIndex1.UseVisualStyleBackColor = True
        Me.OptIndex1.Visible = False
        '
        'OptIndex0
        '
        Me.OptIndex0.AutoSize = True
        Me.OptIndex0.Location = New System.Drawing.Point(13, 13)
        Me.OptIndex0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex0.Name = "OptIndex0"
        Me.OptIndex0.Size = New System.Drawing.Size(73, 16)
        Me.OptIndex0.TabIndex = 0
        Me.OptIndex0.TabStop = True
        Me.OptIndex0.Text = "OptIndex0"
        Me.OptIndex0.UseVisualStyleBackColor = True
        Me.OptIndex0.Visible = False
        '
        'CmdOdQtSt1
        '
        Me.CmdOdQtSt1.Location = New System.Drawing.Point(338, 333)
        Me.CmdOdQtSt1.Name = "CmdOdQtSt1"
        Me.CmdOdQtSt1.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt1.TabIndex = 16235
        Me.CmdOdQtSt1.Text = "CmdOdQtSta1"
        Me.CmdOdQtSt1.UseVisualStyleBackColor = True
        Me.CmdOdQtSt1.Visible = False
        '
        'OptIndex4
        '
        Me.OptIndex4.AutoSize = True
        Me.OptIndex4.Location = New System.Drawing.Point(-3, 31)
        Me.OptIndex4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex4.Name = "OptIndex4"
        Me.OptIndex4.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex4.TabIndex = 4
        Me.OptIndex4.TabStop = True
        Me.OptIndex4.Text = "RadioButton1"
        Me.OptIndex4.UseVisualStyleBackColor = True
        Me.OptIndex4.Visible = False
        '
        'OptIndex3
        '
        Me.OptIndex3.AutoSize = True
        Me.OptIndex3.Location = New System.Drawing.Point(0, 29)
        Me.OptIndex3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex3.Name = "OptIndex3"
        Me.OptIndex3.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex3.TabIndex = 3
        Me.OptIndex3.TabStop = True
        Me.OptIndex3.Text = "RadioButton1"
        Me.OptIndex3.UseVisualStyleBackColor = True
        Me.OptIndex3.Visible = False
        '
        'FramIndex
        '
        Me.FramIndex.Controls.Add(Me.OptIndex4)
        Me.FramIndex.Controls.Add(Me.OptIndex3)
        Me.FramIndex.Controls.Add(Me.OptIndex2)
        Me.FramIndex.Controls.Add(Me.OptIndex1)
        Me.FramIndex.Controls.Add(Me.OptIndex0)
        Me.FramIndex.Location = New System.Drawing.Point(605, 38)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 16233
        Me.FramIndex.TabStop = False
        Me.FramIndex.Text = "FramIndex"
        Me.FramIndex.Visible = False
        '
        'OptIndex2
        '
        Me.OptIndex2.AutoSize = True
        Me.OptIndex2.Location = New System.Drawing.Point(-1, 29)
        Me.OptIndex2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex2.Name = "OptIndex2"
        Me.OptIndex2.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex2.TabIndex = 2
        Me.OptIndex2.TabStop = True
        Me.OptIndex2.Text = "RadioButton1"
        Me.OptIndex2.UseVisualStyleBackColor = True
        Me.OptIndex2.Visible = False
        '
        'FramDci
        '
        Me.FramDci.Controls.Add(Me.OptDci5)
        Me.FramDci.Controls.Add(Me.OptDci4)
        Me.FramDci.Controls.Add(Me.OptDci3)
        Me.FramDci.Controls.Add(Me.OptDci2)
        Me.FramDci.Controls.Add(Me.OptDci1)
        Me.FramDci.Controls.Add(Me.OptDci0)
        Me.FramDci.Location = New System.Drawing.Point(510, 30)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 53)
        Me.FramDci.TabIndex = 16232
        Me.FramDci.TabStop = False
        Me.FramDci.Text = "FramDci"
        Me.FramDci.Visible = False
        '
        'OptDci3
        '
        Me.OptDci3.AutoSize = True
        Me.OptDci3.Location = New System.Drawing.Point(0, 30)
        Me.OptDci3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci3.Name = "OptDci3"
        Me.OptDci3.Size = New System.Drawing.Size(89, 16)
        Me.OptDci3.TabIndex = 3
        Me.OptDci3.TabStop = True
        Me.OptDci3.Text = "RadioButton1"
        Me.OptDci3.UseVisualStyleBackColor = True
        Me.OptDci3.Visible = False
        '
        'OptDci1
        '
        Me.OptDci1.AutoSize = True
        Me.OptDci1.Location = New System.Drawing.Point(-2, 27)
        Me.OptDci1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci1.Name = "OptDci1"
        Me.OptDci1.Size = New System.Drawing.Size(89, 16)
        Me.OptDci1.TabIndex = 1
        Me.OptDci1.TabStop = True
        Me.OptDci1.Text = "RadioButton1"
        Me.OptDci1.UseVisualStyleBackColor = True
        Me.OptDci1.Visible = False
        '
        'OptDci0
        '
        Me.OptDci0.AutoSize = True
        Me.OptDci0.Location = New System.Drawing.Point(21, 9)
        Me.OptDci0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci0.Name = "OptDci0"
        Me.OptDci0.Size = New System.Drawing.Size(62, 16)
        Me.OptDci0.TabIndex = 0
        Me.OptDci0.TabStop = True
        Me.OptDci0.Text = "OptDci0"
        Me.OptDci0.UseVisualStyleBackColor = True
        Me.OptDci0.Visible = False
        '
        'OptNbr9
        '
        Me.OptNbr9.AutoSize = True
        Me.OptNbr9.Location = New System.Drawing.Point(47, 47)
        Me.OptNbr9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr9.Name = "OptNbr9"
        Me.OptNbr9.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr9.TabIndex = 9
        Me.OptNbr9.TabStop = True
        Me.OptNbr9.Text = "RadioButton1"
        Me.OptNbr9.UseVisualStyleBackColor = True
        Me.OptNbr9.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(407, 391)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 12)
        Me.Label18.TabIndex = 16247
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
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
        Me.FrameItemType.Location = New System.Drawing.Point(205, 418)
        Me.FrameItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Name = "FrameItemType"
        Me.FrameItemType.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Size = New System.Drawing.Size(100, 50)
        Me.FrameItemType.TabIndex = 16617
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        '
        'OptNbr21
        '
        Me.OptNbr21.AutoSize = True
        Me.OptNbr21.Location = New System.Drawing.Point(51, 57)
        Me.OptNbr21.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr21.Name = "OptNbr21"
        Me.OptNbr21.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr21.TabIndex = 21
        Me.OptNbr21.TabStop = True
        Me.OptNbr21.Text = "RadioButton1"
        Me.OptNbr21.UseVisualStyleBackColor = True
        Me.OptNbr21.Visible = False
        '
        'OptNbr18
        '
        Me.OptNbr18.AutoSize = True
        Me.OptNbr18.Location = New System.Drawing.Point(43, 49)
        Me.OptNbr18.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr18.Name = "OptNbr18"
        Me.OptNbr18.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr18.TabIndex = 20
        Me.OptNbr18.TabStop = True
        Me.OptNbr18.Text = "RadioButton1"
        Me.OptNbr18.UseVisualStyleBackColor = True
        Me.OptNbr18.Visible = False
        '
        'OptNbr20
        '
        Me.OptNbr20.AutoSize = True
        Me.OptNbr20.Location = New System.Drawing.Point(20, 39)
        Me.OptNbr20.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr20.Name = "OptNbr20"
        Me.OptNbr20.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr20.TabIndex = 19
        Me.OptNbr20.TabStop = True
        Me.OptNbr20.Text = "RadioButton1"
        Me.OptNbr20.UseVisualStyleBackColor = True
        Me.OptNbr20.Visible = False
        '
        'OptNbr19
        '
        Me.OptNbr19.AutoSize = True
        Me.OptNbr19.Location = New System.Drawing.Point(21, 44)
        Me.OptNbr19.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr19.Name = "OptNbr19"
        Me.OptNbr19.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr19.TabIndex = 18
        Me.OptNbr19.TabStop = True
        Me.OptNbr19.Text = "RadioButton1"
        Me.OptNbr19.UseVisualStyleBackColor = True
        Me.OptNbr19.Visible = False
        '
        'OptNbr17
        '
        Me.OptNbr17.AutoSize = True
        Me.OptNbr17.Location = New System.Drawing.Point(35, 44)
        Me.OptNbr17.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr17.Name = "OptNbr17"
        Me.OptNbr17.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr17.TabIndex = 17
        Me.OptNbr17.TabStop = True
        Me.OptNbr17.Text = "RadioButton1"
        Me.OptNbr17.UseVisualStyleBackColor = True
        Me.OptNbr17.Visible = False
        '
        'OptNbr16
        '
        Me.OptNbr16.AutoSize = True
        Me.OptNbr16.Location = New System.Drawing.Point(31, 46)
        Me.OptNbr16.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr16.Name = "OptNbr16"
        Me.OptNbr16.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr16.TabIndex = 16
        Me.OptNbr16.TabStop = True
        Me.OptNbr16.Text = "RadioButton1"
        Me.OptNbr16.UseVisualStyleBackColor = True
        Me.OptNbr16.Visible = False
        '
        'OptNbr15
        '
        Me.OptNbr15.AutoSize = True
        Me.OptNbr15.Location = New System.Drawing.Point(24, 44)
        Me.OptNbr15.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr15.Name = "OptNbr15"
        Me.OptNbr15.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr15.TabIndex = 15
        Me.OptNbr15.TabStop = True
        Me.OptNbr15.Text = "RadioButton1"
        Me.OptNbr15.UseVisualStyleBackColor = True
        Me.OptNbr15.Visible = False
        '
        'OptNbr14
        '
        Me.OptNbr14.AutoSize = True
        Me.OptNbr14.Location = New System.Drawing.Point(27, 46)
        Me.OptNbr14.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr14.Name = "OptNbr14"
        Me.OptNbr14.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr14.TabIndex = 14
        Me.OptNbr14.TabStop = True
        Me.OptNbr14.Text = "RadioButton1"
        Me.OptNbr14.UseVisualStyleBackColor = True
        Me.OptNbr14.Visible = False
        '
        'OptNbr13
        '
        Me.OptNbr13.AutoSize = True
        Me.OptNbr13.Location = New System.Drawing.Point(40, 52)
        Me.OptNbr13.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr13.Name = "OptNbr13"
        Me.OptNbr13.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr13.TabIndex = 13
        Me.OptNbr13.TabStop = True
        Me.OptNbr13.Text = "RadioButton1"
        Me.OptNbr13.UseVisualStyleBackColor = True
        Me.OptNbr13.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(447, 431)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 16252
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(399, 383)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 12)
        Me.Label17.TabIndex = 16246
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(391, 375)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 16245
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(383, 367)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 12)
        Me.Label15.TabIndex = 16244
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'OptNbr12
        '
        Me.OptNbr12.AutoSize = True
        Me.OptNbr12.Location = New System.Drawing.Point(31, 46)
        Me.OptNbr12.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr12.Name = "OptNbr12"
        Me.OptNbr12.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr12.TabIndex = 12
        Me.OptNbr12.TabStop = True
        Me.OptNbr12.Text = "RadioButton1"
        Me.OptNbr12.UseVisualStyleBackColor = True
        Me.OptNbr12.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(448, -19)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 16239
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'OptNbr11
        '
        Me.OptNbr11.AutoSize = True
        Me.OptNbr11.Location = New System.Drawing.Point(26, 44)
        Me.OptNbr11.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr11.Name = "OptNbr11"
        Me.OptNbr11.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr11.TabIndex = 11
        Me.OptNbr11.TabStop = True
        Me.OptNbr11.Text = "RadioButton1"
        Me.OptNbr11.UseVisualStyleBackColor = True
        Me.OptNbr11.Visible = False
        '
        'OptNbr10
        '
        Me.OptNbr10.AutoSize = True
        Me.OptNbr10.Location = New System.Drawing.Point(35, 46)
        Me.OptNbr10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr10.Name = "OptNbr10"
        Me.OptNbr10.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr10.TabIndex = 10
        Me.OptNbr10.TabStop = True
        Me.OptNbr10.Text = "RadioButton1"
        Me.OptNbr10.UseVisualStyleBackColor = True
        Me.OptNbr10.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(367, 351)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 12)
        Me.Label13.TabIndex = 16242
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Text623
        '
        Me.Text623.Location = New System.Drawing.Point(369, 355)
        Me.Text623.Margin = New System.Windows.Forms.Padding(0)
        Me.Text623.Name = "Text623"
        Me.Text623.Size = New System.Drawing.Size(58, 22)
        Me.Text623.TabIndex = 16765
        Me.Text623.Text = "TextBox1"
        Me.Text623.Visible = False
        '
        'FramNbr
        '
        Me.FramNbr.Controls.Add(Me.OptNbr21)
        Me.FramNbr.Controls.Add(Me.OptNbr18)
        Me.FramNbr.Controls.Add(Me.OptNbr20)
        Me.FramNbr.Controls.Add(Me.OptNbr19)
        Me.FramNbr.Controls.Add(Me.OptNbr17)
        Me.FramNbr.Controls.Add(Me.OptNbr16)
        Me.FramNbr.Controls.Add(Me.OptNbr15)
        Me.FramNbr.Controls.Add(Me.OptNbr14)
        Me.FramNbr.Controls.Add(Me.OptNbr13)
        Me.FramNbr.Controls.Add(Me.OptNbr12)
        Me.FramNbr.Controls.Add(Me.OptNbr11)
        Me.FramNbr.Controls.Add(Me.OptNbr10)
        Me.FramNbr.Controls.Add(Me.OptNbr9)
        Me.FramNbr.Controls.Add(Me.OptNbr8)
        Me.FramNbr.Controls.Add(Me.OptNbr7)
        Me.FramNbr.Controls.Add(Me.OptNbr6)
        Me.FramNbr.Controls.Add(Me.OptNbr5)
        Me.FramNbr.Controls.Add(Me.OptNbr4)
        Me.FramNbr.Controls.Add(Me.OptNbr3)
        Me.FramNbr.Controls.Add(Me.OptNbr2)
        Me.FramNbr.Controls.Add(Me.OptNbr1)
        Me.FramNbr.Controls.Add(Me.OptNbr0)
        Me.FramNbr.Location = New System.Drawing.Point(512, 89)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 16234
        Me.FramNbr.TabStop = False
        Me.FramNbr.Text = "FramNbr"
        '
        'OptNbr8
        '
        Me.OptNbr8.AutoSize = True
        Me.OptNbr8.Location = New System.Drawing.Point(43, 46)
        Me.OptNbr8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr8.Name = "OptNbr8"
        Me.OptNbr8.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr8.TabIndex = 8
        Me.OptNbr8.TabStop = True
        Me.OptNbr8.Text = "RadioButton1"
        Me.OptNbr8.UseVisualStyleBackColor = True
        Me.OptNbr8.Visible = False
        '
        'OptNbr7
        '
        Me.OptNbr7.AutoSize = True
        Me.OptNbr7.Location = New System.Drawing.Point(91, 92)
        Me.OptNbr7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr7.Name = "OptNbr7"
        Me.OptNbr7.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr7.TabIndex = 7
        Me.OptNbr7.TabStop = True
        Me.OptNbr7.Text = "RadioButton1"
        Me.OptNbr7.UseVisualStyleBackColor = True
        Me.OptNbr7.Visible = False
        '
        'OptNbr6
        '
        Me.OptNbr6.AutoSize = True
        Me.OptNbr6.Location = New System.Drawing.Point(83, 84)
        Me.OptNbr6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr6.Name = "OptNbr6"
        Me.OptNbr6.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr6.TabIndex = 6
        Me.OptNbr6.TabStop = True
        Me.OptNbr6.Text = "RadioButton1"
        Me.OptNbr6.UseVisualStyleBackColor = True
        Me.OptNbr6.Visible = False
        '
        'OptNbr5
        '
        Me.OptNbr5.AutoSize = True
        Me.OptNbr5.Location = New System.Drawing.Point(75, 76)
        Me.OptNbr5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr5.Name = "OptNbr5"
        Me.OptNbr5.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr5.TabIndex = 5
        Me.OptNbr5.TabStop = True
        Me.OptNbr5.Text = "RadioButton1"
        Me.OptNbr5.UseVisualStyleBackColor = True
        Me.OptNbr5.Visible = False
        '
        'OptNbr4
        '
        Me.OptNbr4.AutoSize = True
        Me.OptNbr4.Location = New System.Drawing.Point(67, 68)
        Me.OptNbr4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr4.Name = "OptNbr4"
        Me.OptNbr4.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr4.TabIndex = 4
        Me.OptNbr4.TabStop = True
        Me.OptNbr4.Text = "RadioButton1"
        Me.OptNbr4.UseVisualStyleBackColor = True
        Me.OptNbr4.Visible = False
        '
        'OptNbr3
        '
        Me.OptNbr3.AutoSize = True
        Me.OptNbr3.Location = New System.Drawing.Point(59, 60)
        Me.OptNbr3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr3.Name = "OptNbr3"
        Me.OptNbr3.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr3.TabIndex = 3
        Me.OptNbr3.TabStop = True
        Me.OptNbr3.Text = "RadioButton1"
        Me.OptNbr3.UseVisualStyleBackColor = True
        Me.OptNbr3.Visible = False
        '
        'OptNbr2
        '
        Me.OptNbr2.AutoSize = True
        Me.OptNbr2.Location = New System.Drawing.Point(51, 52)
        Me.OptNbr2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr2.Name = "OptNbr2"
        Me.OptNbr2.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr2.TabIndex = 2
        Me.OptNbr2.TabStop = True
        Me.OptNbr2.Text = "RadioButton1"
        Me.OptNbr2.UseVisualStyleBackColor = True
        Me.OptNbr2.Visible = False
        '
        'OptNbr1
        '
        Me.OptNbr1.AutoSize = True
        Me.OptNbr1.Location = New System.Drawing.Point(43, 44)
        Me.OptNbr1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr1.Name = "OptNbr1"
        Me.OptNbr1.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr1.TabIndex = 1
        Me.OptNbr1.TabStop = True
        Me.OptNbr1.Text = "RadioButton1"
        Me.OptNbr1.UseVisualStyleBackColor = True
        Me.OptNbr1.Visible = False
        '
        'OptNbr0
        '
        Me.OptNbr0.AutoSize = True
        Me.OptNbr0.Location = New System.Drawing.Point(82, 15)
        Me.OptNbr0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr0.Name = "OptNbr0"
        Me.OptNbr0.Size = New System.Drawing.Size(64, 16)
        Me.OptNbr0.TabIndex = 0
        Me.OptNbr0.TabStop = True
        Me.OptNbr0.Text = "OptNbr0"
        Me.OptNbr0.UseVisualStyleBackColor = True
        Me.OptNbr0.Visible = False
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
        Me.FramDocKind.Location = New System.Drawing.Point(-1, 236)
        Me.FramDocKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDocKind.Name = "FramDocKind"
        Me.FramDocKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDocKind.Size = New System.Drawing.Size(147, 83)
        Me.FramDocKind.TabIndex = 16601
        Me.FramDocKind.TabStop = False
        Me.FramDocKind.Text = "FramDocKind"
        Me.FramDocKind.Visible = False
        '
        'CmdReturn
        '
        Me.CmdReturn.Location = New System.Drawing.Point(82, 401)
        Me.CmdReturn.Name = "CmdReturn"
        Me.CmdReturn.Size = New System.Drawing.Size(76, 23)
    End Sub

End Class
