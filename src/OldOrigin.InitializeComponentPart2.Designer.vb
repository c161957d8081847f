Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    'REQUIRED BY THE MICROSOFT WINDOWS FORM DESIGNER
    'It can be modified using the Microsoft Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'OptNbr16
        '
        Me.OptNbr16.AutoSize = True
        Me.OptNbr16.Location = New System.Drawing.Point(31, 46)
        Me.OptNbr16.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr16.Name = "OptNbr16"
        Me.OptNbr16.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr15.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr15.TabIndex = 15
        Me.OptNbr15.TabStop = True
        Me.OptNbr15.Text = "RadioButton1"
        Me.OptNbr15.UseVisualStyleBackColor = True
        Me.OptNbr15.Visible = False
        '
        'OptNbr13
        '
        Me.OptNbr13.AutoSize = True
        Me.OptNbr13.Location = New System.Drawing.Point(40, 52)
        Me.OptNbr13.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr13.Name = "OptNbr13"
        Me.OptNbr13.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr13.TabIndex = 13
        Me.OptNbr13.TabStop = True
        Me.OptNbr13.Text = "RadioButton1"
        Me.OptNbr13.UseVisualStyleBackColor = True
        Me.OptNbr13.Visible = False
        '
        'OptItem6
        '
        Me.OptItem6.AutoSize = True
        Me.OptItem6.Location = New System.Drawing.Point(7, 34)
        Me.OptItem6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem6.Name = "OptItem6"
        Me.OptItem6.Size = New System.Drawing.Size(95, 16)
        Me.OptItem6.TabIndex = 6
        Me.OptItem6.TabStop = True
        Me.OptItem6.Text = "RadioButton1"
        Me.OptItem6.UseVisualStyleBackColor = True
        Me.OptItem6.Visible = False
        '
        'OptItem3
        '
        Me.OptItem3.AutoSize = True
        Me.OptItem3.Location = New System.Drawing.Point(6, 36)
        Me.OptItem3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem3.Name = "OptItem3"
        Me.OptItem3.Size = New System.Drawing.Size(95, 16)
        Me.OptItem3.TabIndex = 3
        Me.OptItem3.TabStop = True
        Me.OptItem3.Text = "RadioButton1"
        Me.OptItem3.UseVisualStyleBackColor = True
        Me.OptItem3.Visible = False
        '
        'OptDpt10
        '
        Me.OptDpt10.AutoSize = True
        Me.OptDpt10.Location = New System.Drawing.Point(14, 35)
        Me.OptDpt10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt10.Name = "OptDpt10"
        Me.OptDpt10.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt10.TabIndex = 10
        Me.OptDpt10.TabStop = True
        Me.OptDpt10.Text = "RadioButton1"
        Me.OptDpt10.UseVisualStyleBackColor = True
        Me.OptDpt10.Visible = False
        '
        'OptDpt9
        '
        Me.OptDpt9.AutoSize = True
        Me.OptDpt9.Location = New System.Drawing.Point(9, 35)
        Me.OptDpt9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt9.Name = "OptDpt9"
        Me.OptDpt9.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt9.TabIndex = 9
        Me.OptDpt9.TabStop = True
        Me.OptDpt9.Text = "RadioButton1"
        Me.OptDpt9.UseVisualStyleBackColor = True
        Me.OptDpt9.Visible = False
        '
        'OptDpt8
        '
        Me.OptDpt8.AutoSize = True
        Me.OptDpt8.Location = New System.Drawing.Point(19, 40)
        Me.OptDpt8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt8.Name = "OptDpt8"
        Me.OptDpt8.Size = New System.Drawing.Size(65, 16)
        Me.OptDpt8.TabIndex = 8
        Me.OptDpt8.TabStop = True
        Me.OptDpt8.Text = "OptDpt8"
        Me.OptDpt8.UseVisualStyleBackColor = True
        Me.OptDpt8.Visible = False
        '
        'OptItem1
        '
        Me.OptItem1.AutoSize = True
        Me.OptItem1.Location = New System.Drawing.Point(4, 30)
        Me.OptItem1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem1.Name = "OptItem1"
        Me.OptItem1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem0.Size = New System.Drawing.Size(71, 16)
        Me.OptItem0.TabIndex = 0
        Me.OptItem0.TabStop = True
        Me.OptItem0.Text = "OptItem0"
        Me.OptItem0.UseVisualStyleBackColor = True
        Me.OptItem0.Visible = False
        '
        'OptNbr14
        '
        Me.OptNbr14.AutoSize = True
        Me.OptNbr14.Location = New System.Drawing.Point(27, 46)
        Me.OptNbr14.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr14.Name = "OptNbr14"
        Me.OptNbr14.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr14.TabIndex = 14
        Me.OptNbr14.TabStop = True
        Me.OptNbr14.Text = "RadioButton1"
        Me.OptNbr14.UseVisualStyleBackColor = True
        Me.OptNbr14.Visible = False
        '
        'OptItem2
        '
        Me.OptItem2.AutoSize = True
        Me.OptItem2.Location = New System.Drawing.Point(5, 31)
        Me.OptItem2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem2.Name = "OptItem2"
        Me.OptItem2.Size = New System.Drawing.Size(95, 16)
        Me.OptItem2.TabIndex = 2
        Me.OptItem2.TabStop = True
        Me.OptItem2.Text = "RadioButton1"
        Me.OptItem2.UseVisualStyleBackColor = True
        Me.OptItem2.Visible = False
        '
        'OptNbr12
        '
        Me.OptNbr12.AutoSize = True
        Me.OptNbr12.Location = New System.Drawing.Point(31, 46)
        Me.OptNbr12.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr12.Name = "OptNbr12"
        Me.OptNbr12.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr12.TabIndex = 12
        Me.OptNbr12.TabStop = True
        Me.OptNbr12.Text = "RadioButton1"
        Me.OptNbr12.UseVisualStyleBackColor = True
        Me.OptNbr12.Visible = False
        '
        'OptIndex3
        '
        Me.OptIndex3.AutoSize = True
        Me.OptIndex3.Location = New System.Drawing.Point(0, 29)
        Me.OptIndex3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex3.Name = "OptIndex3"
        Me.OptIndex3.Size = New System.Drawing.Size(95, 16)
        Me.OptIndex3.TabIndex = 3
        Me.OptIndex3.TabStop = True
        Me.OptIndex3.Text = "RadioButton1"
        Me.OptIndex3.UseVisualStyleBackColor = True
        Me.OptIndex3.Visible = False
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
        'List3
        '
        Me.List3.FormattingEnabled = True
        Me.List3.ItemHeight = 12
        Me.List3.Location = New System.Drawing.Point(310, 387)
        Me.List3.Name = "List3"
        Me.List3.Size = New System.Drawing.Size(47, 28)
        Me.List3.TabIndex = 16836
        Me.List3.Visible = False
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'OptStdPk
        '
        Me.OptStdPk.AutoSize = True
        Me.OptStdPk.Location = New System.Drawing.Point(17, 11)
        Me.OptStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.OptStdPk.Name = "OptStdPk"
        Me.OptStdPk.Size = New System.Drawing.Size(71, 16)
        Me.OptStdPk.TabIndex = 0
        Me.OptStdPk.TabStop = True
        Me.OptStdPk.Text = "OptStdPk"
        Me.OptStdPk.UseVisualStyleBackColor = True
        Me.OptStdPk.Visible = False
        '
        'OptItem8
        '
        Me.OptItem8.AutoSize = True
        Me.OptItem8.Location = New System.Drawing.Point(6, 31)
        Me.OptItem8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem8.Name = "OptItem8"
        Me.OptItem8.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem7.Size = New System.Drawing.Size(95, 16)
        Me.OptItem7.TabIndex = 7
        Me.OptItem7.TabStop = True
        Me.OptItem7.Text = "RadioButton1"
        Me.OptItem7.UseVisualStyleBackColor = True
        Me.OptItem7.Visible = False
        '
        'OptNoStd
        '
        Me.OptNoStd.AutoSize = True
        Me.OptNoStd.Location = New System.Drawing.Point(6, 27)
        Me.OptNoStd.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNoStd.Name = "OptNoStd"
        Me.OptNoStd.Size = New System.Drawing.Size(71, 16)
        Me.OptNoStd.TabIndex = 1
        Me.OptNoStd.TabStop = True
        Me.OptNoStd.Text = "OptNoStd"
        Me.OptNoStd.UseVisualStyleBackColor = True
        Me.OptNoStd.Visible = False
        '
        'OptWhouse
        '
        Me.OptWhouse.AutoSize = True
        Me.OptWhouse.Location = New System.Drawing.Point(13, 26)
        Me.OptWhouse.Margin = New System.Windows.Forms.Padding(0)
        Me.OptWhouse.Name = "OptWhouse"
        Me.OptWhouse.Size = New System.Drawing.Size(77, 16)
        Me.OptWhouse.TabIndex = 1
        Me.OptWhouse.TabStop = True
        Me.OptWhouse.Text = "OptWhouse"
        Me.OptWhouse.UseVisualStyleBackColor = True
        Me.OptWhouse.Visible = False
        '
        'OptNbr4
        '
        Me.OptNbr4.AutoSize = True
        Me.OptNbr4.Location = New System.Drawing.Point(67, 68)
        Me.OptNbr4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr4.Name = "OptNbr4"
        Me.OptNbr4.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr4.TabIndex = 4
        Me.OptNbr4.TabStop = True
        Me.OptNbr4.Text = "RadioButton1"
        Me.OptNbr4.UseVisualStyleBackColor = True
        Me.OptNbr4.Visible = False
        '
        'OptFcty
        '
        Me.OptFcty.AutoSize = True
        Me.OptFcty.Location = New System.Drawing.Point(18, 13)
        Me.OptFcty.Margin = New System.Windows.Forms.Padding(0)
        Me.OptFcty.Name = "OptFcty"
        Me.OptFcty.Size = New System.Drawing.Size(65, 16)
        Me.OptFcty.TabIndex = 0
        Me.OptFcty.TabStop = True
        Me.OptFcty.Text = "OptFcty"
        Me.OptFcty.UseVisualStyleBackColor = True
        Me.OptFcty.Visible = False
        '
        'OptNbr11
        '
        Me.OptNbr11.AutoSize = True
        Me.OptNbr11.Location = New System.Drawing.Point(26, 44)
        Me.OptNbr11.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr11.Name = "OptNbr11"
        Me.OptNbr11.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr10.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr10.TabIndex = 10
        Me.OptNbr10.TabStop = True
        Me.OptNbr10.Text = "RadioButton1"
        Me.OptNbr10.UseVisualStyleBackColor = True
        Me.OptNbr10.Visible = False
        '
        'OptNbr9
        '
        Me.OptNbr9.AutoSize = True
        Me.OptNbr9.Location = New System.Drawing.Point(47, 47)
        Me.OptNbr9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr9.Name = "OptNbr9"
        Me.OptNbr9.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr9.TabIndex = 9
        Me.OptNbr9.TabStop = True
        Me.OptNbr9.Text = "RadioButton1"
        Me.OptNbr9.UseVisualStyleBackColor = True
        Me.OptNbr9.Visible = False
        '
        'OptNbr8
        '
        Me.OptNbr8.AutoSize = True
        Me.OptNbr8.Location = New System.Drawing.Point(43, 46)
        Me.OptNbr8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr8.Name = "OptNbr8"
        Me.OptNbr8.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr7.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr6.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr5.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr5.TabIndex = 5
        Me.OptNbr5.TabStop = True
        Me.OptNbr5.Text = "RadioButton1"
        Me.OptNbr5.UseVisualStyleBackColor = True
        Me.OptNbr5.Visible = False
        '
        'OptNbr3
        '
        Me.OptNbr3.AutoSize = True
        Me.OptNbr3.Location = New System.Drawing.Point(59, 60)
        Me.OptNbr3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr3.Name = "OptNbr3"
        Me.OptNbr3.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr2.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr2.TabIndex = 2
        Me.OptNbr2.TabStop = True
        Me.OptNbr2.Text = "RadioButton1"
        Me.OptNbr2.UseVisualStyleBackColor = True
        Me.OptNbr2.Visible = False
        '
        'OptIndex4
        '
        Me.OptIndex4.AutoSize = True
        Me.OptIndex4.Location = New System.Drawing.Point(-3, 31)
        Me.OptIndex4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex4.Name = "OptIndex4"
        Me.OptIndex4.Size = New System.Drawing.Size(95, 16)
        Me.OptIndex4.TabIndex = 4
        Me.OptIndex4.TabStop = True
        Me.OptIndex4.Text = "RadioButton1"
        Me.OptIndex4.UseVisualStyleBackColor = True
        Me.OptIndex4.Visible = False
        '
        'OptIndex2
        '
        Me.OptIndex2.AutoSize = True
        Me.OptIndex2.Location = New System.Drawing.Point(-1, 29)
        Me.OptIndex2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex2.Name = "OptIndex2"
        Me.OptIndex2.Size = New System.Drawing.Size(95, 16)
        Me.OptIndex2.TabIndex = 2
        Me.OptIndex2.TabStop = True
        Me.OptIndex2.Text = "RadioButton1"
        Me.OptIndex2.UseVisualStyleBackColor = True
        Me.OptIndex2.Visible = False
        '
        'OptIndex1
        '
        Me.OptIndex1.AutoSize = True
        Me.OptIndex1.Location = New System.Drawing.Point(0, 30)
        Me.OptIndex1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex1.Name = "OptIndex1"
        Me.OptIndex1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptIndex0.Size = New System.Drawing.Size(77, 16)
        Me.OptIndex0.TabIndex = 0
        Me.OptIndex0.TabStop = True
        Me.OptIndex0.Text = "OptIndex0"
        Me.OptIndex0.UseVisualStyleBackColor = True
        Me.OptIndex0.Visible = False
        '
        'OptDci5
        '
        Me.OptDci5.AutoSize = True
        Me.OptDci5.Location = New System.Drawing.Point(2, 18)
        Me.OptDci5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci5.Name = "OptDci5"
        Me.OptDci5.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci4.Size = New System.Drawing.Size(95, 16)
        Me.OptDci4.TabIndex = 4
        Me.OptDci4.TabStop = True
        Me.OptDci4.Text = "RadioButton1"
        Me.OptDci4.UseVisualStyleBackColor = True
        Me.OptDci4.Visible = False
        '
        'OptDci3
        '
        Me.OptDci3.AutoSize = True
        Me.OptDci3.Location = New System.Drawing.Point(0, 30)
        Me.OptDci3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci3.Name = "OptDci3"
        Me.OptDci3.Size = New System.Drawing.Size(95, 16)
        Me.OptDci3.TabIndex = 3
        Me.OptDci3.TabStop = True
        Me.OptDci3.Text = "RadioButton1"
        Me.OptDci3.UseVisualStyleBackColor = True
        Me.OptDci3.Visible = False
        '
        'OptDci2
        '
        Me.OptDci2.AutoSize = True
        Me.OptDci2.Location = New System.Drawing.Point(0, 30)
        Me.OptDci2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci2.Name = "OptDci2"
        Me.OptDci2.Size = New System.Drawing.Size(95, 16)
        Me.OptDci2.TabIndex = 2
        Me.OptDci2.TabStop = True
        Me.OptDci2.Text = "RadioButton1"
        Me.OptDci2.UseVisualStyleBackColor = True
        Me.OptDci2.Visible = False
        '
        'OptDci1
        '
        Me.OptDci1.AutoSize = True
        Me.OptDci1.Location = New System.Drawing.Point(-2, 27)
        Me.OptDci1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci1.Name = "OptDci1"
        Me.OptDci1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci0.Size = New System.Drawing.Size(65, 16)
        Me.OptDci0.TabIndex = 0
        Me.OptDci0.TabStop = True
        Me.OptDci0.Text = "OptDci0"
        Me.OptDci0.UseVisualStyleBackColor = True
        Me.OptDci0.Visible = False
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
        'OptNbr1
        '
        Me.OptNbr1.AutoSize = True
        Me.OptNbr1.Location = New System.Drawing.Point(43, 44)
        Me.OptNbr1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr1.Name = "OptNbr1"
        Me.OptNbr1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr0.Size = New System.Drawing.Size(65, 16)
        Me.OptNbr0.TabIndex = 0
        Me.OptNbr0.TabStop = True
        Me.OptNbr0.Text = "OptNbr0"
        Me.OptNbr0.UseVisualStyleBackColor = True
        Me.OptNbr0.Visible = False
        '
        'Optkind4
        '
        Me.Optkind4.AutoSize = True
        Me.Optkind4.Location = New System.Drawing.Point(-6, 31)
        Me.Optkind4.Margin = New System.Windows.Forms.Padding(0)
        Me.Optkind4.Name = "Optkind4"
        Me.Optkind4.Size = New System.Drawing.Size(95, 16)
        Me.Optkind4.TabIndex = 4
        Me.Optkind4.TabStop = True
        Me.Optkind4.Text = "RadioButton1"
        Me.Optkind4.UseVisualStyleBackColor = True
        Me.Optkind4.Visible = False
        '
        'OptKind3
        '
        Me.OptKind3.AutoSize = True
        Me.OptKind3.Location = New System.Drawing.Point(-6, 30)
        Me.OptKind3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind3.Name = "OptKind3"
        Me.OptKind3.Size = New System.Drawing.Size(95, 16)
        Me.OptKind3.TabIndex = 3
        Me.OptKind3.TabStop = True
        Me.OptKind3.Text = "RadioButton1"
        Me.OptKind3.UseVisualStyleBackColor = True
        Me.OptKind3.Visible = False
        '
        'OptKind2
        '
        Me.OptKind2.AutoSize = True
        Me.OptKind2.Location = New System.Drawing.Point(-6, 31)
        Me.OptKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind2.Name = "OptKind2"
        Me.OptKind2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptKind1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptKind0.Size = New System.Drawing.Size(71, 16)
        Me.OptKind0.TabIndex = 0
        Me.OptKind0.TabStop = True
        Me.OptKind0.Text = "OptKind0"
        Me.OptKind0.UseVisualStyleBackColor = True
        Me.OptKind0.Visible = False
        '
        'OptItem5
        '
        Me.OptItem5.AutoSize = True
        Me.OptItem5.Location = New System.Drawing.Point(8, 34)
        Me.OptItem5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem5.Name = "OptItem5"
        Me.OptItem5.Size = New System.Drawing.Size(95, 16)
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
        Me.OptItem4.Size = New System.Drawing.Size(95, 16)
        Me.OptItem4.TabIndex = 4
        Me.OptItem4.TabStop = True
        Me.OptItem4.Text = "RadioButton1"
        Me.OptItem4.UseVisualStyleBackColor = True
        Me.OptItem4.Visible = False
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
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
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
        'CmdArray4
        '
        Me.CmdArray4.Location = New System.Drawing.Point(352, 338)
        Me.CmdArray4.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdArray4.Name = "CmdArray4"
        Me.CmdArray4.Size = New System.Drawing.Size(61, 24)
        Me.CmdArray4.TabIndex = 16837
        Me.CmdArray4.TabStop = False
        Me.CmdArray4.Text = "CmdArray4"
        Me.CmdArray4.UseVisualStyleBackColor = True
        Me.CmdArray4.Visible = False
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
        'OptDpt1
        '
        Me.OptDpt1.AutoSize = True
        Me.OptDpt1.Location = New System.Drawing.Point(8, 35)
        Me.OptDpt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt1.Name = "OptDpt1"
        Me.OptDpt1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDpt0.Size = New System.Drawing.Size(65, 16)
        Me.OptDpt0.TabIndex = 0
        Me.OptDpt0.TabStop = True
        Me.OptDpt0.Text = "OptDpt0"
        Me.OptDpt0.UseVisualStyleBackColor = True
        Me.OptDpt0.Visible = False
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
        'TxtPiSeek
        '
        Me.TxtPiSeek.Location = New System.Drawing.Point(462, 347)
        Me.TxtPiSeek.Margin = New System.Windows.Forms.Padding(0)
        Me.TxtPiSeek.Name = "TxtPiSeek"
        Me.TxtPiSeek.Size = New System.Drawing.Size(67, 22)
        Me.TxtPiSeek.TabIndex = 16835
        Me.TxtPiSeek.Text = "TxtPiSeek"
        Me.TxtPiSeek.Visible = False
        '
        'Cmd410
        '
        Me.Cmd410.Location = New System.Drawing.Point(430, 425)
        Me.Cmd410.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd410.Name = "Cmd410"
        Me.Cmd410.Size = New System.Drawing.Size(49, 18)
        Me.Cmd410.TabIndex = 16834
        Me.Cmd410.Text = "Button1"
        Me.Cmd410.UseVisualStyleBackColor = True
        Me.Cmd410.Visible = False
        '
        'Cmd49
        '
        Me.Cmd49.Location = New System.Drawing.Point(422, 417)
        Me.Cmd49.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd49.Name = "Cmd49"
        Me.Cmd49.Size = New System.Drawing.Size(49, 18)
        Me.Cmd49.TabIndex = 16833
        Me.Cmd49.Text = "Button1"
        Me.Cmd49.UseVisualStyleBackColor = True
        Me.Cmd49.Visible = False
        '
        'Cmd48
        '
        Me.Cmd48.Location = New System.Drawing.Point(414, 409)
        Me.Cmd48.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd48.Name = "Cmd48"
        Me.Cmd48.Size = New System.Drawing.Size(49, 18)
        Me.Cmd48.TabIndex = 16832
        Me.Cmd48.Text = "Button1"
        Me.Cmd48.UseVisualStyleBackColor = True
        Me.Cmd48.Visible = False
        '
        'Cmd47
        '
        Me.Cmd47.Location = New System.Drawing.Point(406, 401)
        Me.Cmd47.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd47.Name = "Cmd47"
        Me.Cmd47.Size = New System.Drawing.Size(49, 18)
        Me.Cmd47.TabIndex = 16831
        Me.Cmd47.Text = "Button1"
        Me.Cmd47.UseVisualStyleBackColor = True
        Me.Cmd47.Visible = False
        '
        'Cmd46
        '
        Me.Cmd46.Location = New System.Drawing.Point(398, 393)
        Me.Cmd46.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd46.Name = "Cmd46"
        Me.Cmd46.Size = New System.Drawing.Size(49, 18)
        Me.Cmd46.TabIndex = 16830
        Me.Cmd46.Text = "Button1"
        Me.Cmd46.UseVisualStyleBackColor = True
        Me.Cmd46.Visible = False
        '
        'Cmd45
        '
        Me.Cmd45.Location = New System.Drawing.Point(390, 385)
        Me.Cmd45.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd45.Name = "Cmd45"
        Me.Cmd45.Size = New System.Drawing.Size(49, 18)
        Me.Cmd45.TabIndex = 16829
        Me.Cmd45.Text = "Button1"
        Me.Cmd45.UseVisualStyleBackColor = True
        Me.Cmd45.Visible = False
        '
        'Cmd44
        '
        Me.Cmd44.Location = New System.Drawing.Point(382, 377)
        Me.Cmd44.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd44.Name = "Cmd44"
        Me.Cmd44.Size = New System.Drawing.Size(49, 18)
        Me.Cmd44.TabIndex = 16828
        Me.Cmd44.Text = "Button1"
        Me.Cmd44.UseVisualStyleBackColor = True
        Me.Cmd44.Visible = False
        '
        'Cmd43
        '
        Me.Cmd43.Location = New System.Drawing.Point(374, 369)
        Me.Cmd43.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd43.Name = "Cmd43"
        Me.Cmd43.Size = New System.Drawing.Size(49, 18)
        Me.Cmd43.TabIndex = 16827
        Me.Cmd43.Text = "Button1"
        Me.Cmd43.UseVisualStyleBackColor = True
        Me.Cmd43.Visible = False
        '
        'Cmd42
        '
        Me.Cmd42.Location = New System.Drawing.Point(366, 361)
        Me.Cmd42.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd42.Name = "Cmd42"
        Me.Cmd42.Size = New System.Drawing.Size(49, 18)
        Me.Cmd42.TabIndex = 16826
        Me.Cmd42.Text = "Button1"
        Me.Cmd42.UseVisualStyleBackColor = True
        Me.Cmd42.Visible = False
        '
        'Cmd41
        '
        Me.Cmd41.Location = New System.Drawing.Point(358, 353)
        Me.Cmd41.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd41.Name = "Cmd41"
        Me.Cmd41.Size = New System.Drawing.Size(49, 18)
        Me.Cmd41.TabIndex = 16825
        Me.Cmd41.Text = "Button1"
        Me.Cmd41.UseVisualStyleBackColor = True
        Me.Cmd41.Visible = False
        '
        'Cmd40
        '
        Me.Cmd40.Location = New System.Drawing.Point(449, 139)
        Me.Cmd40.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd40.Name = "Cmd40"
        Me.Cmd40.Size = New System.Drawing.Size(49, 18)
        Me.Cmd40.TabIndex = 16824
        Me.Cmd40.Text = "Cmd40"
        Me.Cmd40.UseVisualStyleBackColor = True
        Me.Cmd40.Visible = False
        '
        'Cmd020
        '
        Me.Cmd020.Location = New System.Drawing.Point(425, 425)
        Me.Cmd020.Name = "Cmd020"
        Me.Cmd020.Size = New System.Drawing.Size(59, 18)
        Me.Cmd020.TabIndex = 16823
        Me.Cmd020.Text = "Button1"
        Me.Cmd020.UseVisualStyleBackColor = True
        Me.Cmd020.Visible = False
        '
        'Cmd019
        '
        Me.Cmd019.Location = New System.Drawing.Point(417, 417)
        Me.Cmd019.Name = "Cmd019"
        Me.Cmd019.Size = New System.Drawing.Size(59, 18)
        Me.Cmd019.TabIndex = 16822
        Me.Cmd019.Text = "Button1"
        Me.Cmd019.UseVisualStyleBackColor = True
        Me.Cmd019.Visible = False
        '
        'Cmd018
        '
        Me.Cmd018.Location = New System.Drawing.Point(409, 409)
        Me.Cmd018.Name = "Cmd018"
        Me.Cmd018.Size = New System.Drawing.Size(59, 18)
        Me.Cmd018.TabIndex = 16821
        Me.Cmd018.Text = "Button1"
        Me.Cmd018.UseVisualStyleBackColor = True
        Me.Cmd018.Visible = False
        '
        'Cmd017
        '
        Me.Cmd017.Location = New System.Drawing.Point(401, 401)
        Me.Cmd017.Name = "Cmd017"
        Me.Cmd017.Size = New System.Drawing.Size(59, 18)
        Me.Cmd017.TabIndex = 16820
        Me.Cmd017.Text = "Button1"
        Me.Cmd017.UseVisualStyleBackColor = True
        Me.Cmd017.Visible = False
        '
        'Cmd016
        '
        Me.Cmd016.Location = New System.Drawing.Point(393, 393)
        Me.Cmd016.Name = "Cmd016"
        Me.Cmd016.Size = New System.Drawing.Size(59, 18)
        Me.Cmd016.TabIndex = 16819
        Me.Cmd016.Text = "Button1"
        Me.Cmd016.UseVisualStyleBackColor = True
        Me.Cmd016.Visible = False
        '
        'Cmd015
        '
        Me.Cmd015.Location = New System.Drawing.Point(385, 385)
        Me.Cmd015.Name = "Cmd015"
        Me.Cmd015.Size = New System.Drawing.Size(59, 18)
        Me.Cmd015.TabIndex = 16818
        Me.Cmd015.Text = "Button1"
        Me.Cmd015.UseVisualStyleBackColor = True
        Me.Cmd015.Visible = False
        '
        'Cmd014
        '
        Me.Cmd014.Location = New System.Drawing.Point(377, 377)
        Me.Cmd014.Name = "Cmd014"
        Me.Cmd014.Size = New System.Drawing.Size(59, 18)
        Me.Cmd014.TabIndex = 16817
        Me.Cmd014.Text = "Button1"
        Me.Cmd014.UseVisualStyleBackColor = True
        Me.Cmd014.Visible = False
        '
        'Cmd013
        '
        Me.Cmd013.Location = New System.Drawing.Point(369, 369)
        Me.Cmd013.Name = "Cmd013"
        Me.Cmd013.Size = New System.Drawing.Size(59, 18)
        Me.Cmd013.TabIndex = 16816
        Me.Cmd013.Text = "Button1"
        Me.Cmd013.UseVisualStyleBackColor = True
        Me.Cmd013.Visible = False
        '
        'Cmd012
        '
        Me.Cmd012.Location = New System.Drawing.Point(361, 361)
        Me.Cmd012.Name = "Cmd012"
        Me.Cmd012.Size = New System.Drawing.Size(59, 18)
        Me.Cmd012.TabIndex = 16815
        Me.Cmd012.Text = "Button1"
        Me.Cmd012.UseVisualStyleBackColor = True
        Me.Cmd012.Visible = False
        '
        'Cmd011
        '
        Me.Cmd011.Location = New System.Drawing.Point(353, 353)
        Me.Cmd011.Name = "Cmd011"
        Me.Cmd011.Size = New System.Drawing.Size(59, 18)
        Me.Cmd011.TabIndex = 16814
        Me.Cmd011.Text = "Button1"
        Me.Cmd011.UseVisualStyleBackColor = True
        Me.Cmd011.Visible = False
        '
        'Text8106
        '
        Me.Text8106.Location = New System.Drawing.Point(401, 403)
        Me.Text8106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8106.Name = "Text8106"
        Me.Text8106.Size = New System.Drawing.Size(58, 22)
        Me.Text8106.TabIndex = 16813
        Me.Text8106.Text = "TextBox1"
        Me.Text8106.Visible = False
        '
        'Text625
        '
        Me.Text625.Location = New System.Drawing.Point(385, 387)
        Me.Text625.Margin = New System.Windows.Forms.Padding(0)
        Me.Text625.Name = "Text625"
        Me.Text625.Size = New System.Drawing.Size(58, 22)
        Me.Text625.TabIndex = 16811
        Me.Text625.Text = "TextBox1"
        Me.Text625.Visible = False
        '
        'Text624
        '
        Me.Text624.Location = New System.Drawing.Point(377, 379)
        Me.Text624.Margin = New System.Windows.Forms.Padding(0)
        Me.Text624.Name = "Text624"
        Me.Text624.Size = New System.Drawing.Size(58, 22)
        Me.Text624.TabIndex = 16810
        Me.Text624.Text = "TextBox1"
        Me.Text624.Visible = False
        '
        'Text623
        '
        Me.Text623.Location = New System.Drawing.Point(369, 371)
        Me.Text623.Margin = New System.Windows.Forms.Padding(0)
        Me.Text623.Name = "Text623"
        Me.Text623.Size = New System.Drawing.Size(58, 22)
        Me.Text623.TabIndex = 16809
        Me.Text623.Text = "TextBox1"
        Me.Text623.Visible = False
        '
        'Text622
        '
        Me.Text622.Location = New System.Drawing.Point(361, 363)
        Me.Text622.Margin = New System.Windows.Forms.Padding(0)
        Me.Text622.Name = "Text622"
        Me.Text622.Size = New System.Drawing.Size(58, 22)
        Me.Text622.TabIndex = 16808
        Me.Text622.Text = "TextBox1"
        Me.Text622.Visible = False
        '
        'Text621
        '
        Me.Text621.Location = New System.Drawing.Point(353, 355)
        Me.Text621.Margin = New System.Windows.Forms.Padding(0)
        Me.Text621.Name = "Text621"
        Me.Text621.Size = New System.Drawing.Size(58, 22)
        Me.Text621.TabIndex = 16807
        Me.Text621.Text = "TextBox1"
        Me.Text621.Visible = False
        '
        'Text8105
        '
        Me.Text8105.Location = New System.Drawing.Point(393, 395)
        Me.Text8105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8105.Name = "Text8105"
        Me.Text8105.Size = New System.Drawing.Size(58, 22)
        Me.Text8105.TabIndex = 16812
        Me.Text8105.Text = "TextBox1"
        Me.Text8105.Visible = False
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(5, 7)
        Me.Text450.Margin = New System.Windows.Forms.Padding(0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(58, 22)
        Me.Text450.TabIndex = 16094
        Me.Text450.Text = "TextBox1"
        Me.Text450.Visible = False
        '
        'Text441
        '
        Me.Text441.Location = New System.Drawing.Point(662, 666)
        Me.Text441.Margin = New System.Windows.Forms.Padding(0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(58, 22)
        Me.Text441.TabIndex = 16085
        Me.Text441.Text = "TextBox1"
        Me.Text441.Visible = False
        '
        'Text440
        '
        Me.Text440.Location = New System.Drawing.Point(654, 658)
        Me.Text440.Margin = New System.Windows.Forms.Padding(0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(58, 22)
        Me.Text440.TabIndex = 16084
        Me.Text440.Text = "TextBox1"
        Me.Text440.Visible = False
        '
        'Text439
        '
        Me.Text439.Location = New System.Drawing.Point(646, 650)
        Me.Text439.Margin = New System.Windows.Forms.Padding(0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(58, 22)
        Me.Text439.TabIndex = 16083
        Me.Text439.Text = "TextBox1"
        Me.Text439.Visible = False
        '
        'Text438
        '
        Me.Text438.Location = New System.Drawing.Point(638, 642)
        Me.Text438.Margin = New System.Windows.Forms.Padding(0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(58, 22)
        Me.Text438.TabIndex = 16082
        Me.Text438.Text = "TextBox1"
        Me.Text438.Visible = False
        '
        'Text437
        '
        Me.Text437.Location = New System.Drawing.Point(630, 634)
        Me.Text437.Margin = New System.Windows.Forms.Padding(0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(58, 22)
        Me.Text437.TabIndex = 16081
        Me.Text437.Text = "TextBox1"
        Me.Text437.Visible = False
        '
        'Text436
        '
        Me.Text436.Location = New System.Drawing.Point(622, 626)
        Me.Text436.Margin = New System.Windows.Forms.Padding(0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(58, 22)
        Me.Text436.TabIndex = 16080
        Me.Text436.Text = "TextBox1"
        Me.Text436.Visible = False
        '
        'Text435
        '
        Me.Text435.Location = New System.Drawing.Point(614, 618)
        Me.Text435.Margin = New System.Windows.Forms.Padding(0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(58, 22)
        Me.Text435.TabIndex = 16079
        Me.Text435.Text = "TextBox1"
        Me.Text435.Visible = False
        '
        'Text434
        '
        Me.Text434.Location = New System.Drawing.Point(606, 610)
        Me.Text434.Margin = New System.Windows.Forms.Padding(0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(58, 22)
        Me.Text434.TabIndex = 16078
        Me.Text434.Text = "TextBox1"
        Me.Text434.Visible = False
        '
        'Text433
        '
        Me.Text433.Location = New System.Drawing.Point(598, 602)
        Me.Text433.Margin = New System.Windows.Forms.Padding(0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(58, 22)
        Me.Text433.TabIndex = 16077
        Me.Text433.Text = "TextBox1"
        Me.Text433.Visible = False

    End Sub
End Class
