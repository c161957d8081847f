Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'OptNbr16
        '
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
        'CmdAray3
        '
        Me.CmdAray3.Location = New System.Drawing.Point(383, 226)
        Me.CmdAray3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray3.Name = "CmdAray3"
        Me.CmdAray3.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray3.TabIndex = 16542
        Me.CmdAray3.TabStop = False
        Me.CmdAray3.Text = "Button1"
        Me.CmdAray3.UseVisualStyleBackColor = True
        Me.CmdAray3.Visible = False
        '
        'CmdMore
        '
        Me.CmdMore.Location = New System.Drawing.Point(343, 110)
        Me.CmdMore.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMore.Name = "CmdMore"
        Me.CmdMore.Size = New System.Drawing.Size(49, 24)
        Me.CmdMore.TabIndex = 16445
        Me.CmdMore.Text = "CmdMore"
        Me.CmdMore.UseVisualStyleBackColor = True
        Me.CmdMore.Visible = False
        '
        'Text730
        '
        Me.Text730.Location = New System.Drawing.Point(656, 499)
        Me.Text730.Margin = New System.Windows.Forms.Padding(0)
        Me.Text730.Name = "Text730"
        Me.Text730.Size = New System.Drawing.Size(58, 22)
        Me.Text730.TabIndex = 16444
        Me.Text730.Text = "TextBox1"
        Me.Text730.Visible = False
        '
        'Text729
        '
        Me.Text729.Location = New System.Drawing.Point(648, 491)
        Me.Text729.Margin = New System.Windows.Forms.Padding(0)
        Me.Text729.Name = "Text729"
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 16443
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(640, 483)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 16442
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(632, 475)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 16441
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(624, 467)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 16440
        Me.Text726.Text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(616, 459)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 16439
        Me.Text725.Text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(608, 451)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 16438
        Me.Text724.Text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(600, 443)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 16437
        Me.Text723.Text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(592, 435)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 16436
        Me.Text722.Text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(584, 427)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 16435
        Me.Text721.Text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(121, 301)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 16434
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(576, 419)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 16433
        Me.Text821.Text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(568, 411)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 16432
        Me.Text820.Text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(560, 403)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 16431
        Me.Text819.Text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(552, 395)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 16430
        Me.Text818.Text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(544, 387)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 16429
        Me.Text817.Text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(536, 379)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 16428
        Me.Text816.Text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(528, 371)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 16427
        Me.Text815.Text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(520, 363)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 16426
        Me.Text814.Text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(512, 355)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 16425
        Me.Text813.Text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(504, 347)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 16424
        Me.Text611.Text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(496, 339)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 16423
        Me.Text812.Text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(488, 331)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 16422
        Me.Text811.Text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(480, 323)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 16421
        Me.Text810.Text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(472, 315)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 16420
        Me.Text89.Text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(464, 307)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 16419
        Me.Text88.Text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(456, 299)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 16418
        Me.Text87.Text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(448, 291)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 16417
        Me.Text86.Text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(256, -45)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 16416
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(371, 219)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 16415
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(363, 211)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 16414
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(321, 84)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 16413
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(440, 283)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 16412
        Me.Text620.Text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(432, 275)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 16411
        Me.Text619.Text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(424, 267)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 16410
        Me.Text618.Text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(416, 259)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 16409
        Me.Text617.Text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(408, 251)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 16408
        Me.Text616.Text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(400, 243)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 16407
        Me.Text615.Text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(392, 235)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
        Me.Text614.Name = "Text614"
        Me.Text614.Size = New System.Drawing.Size(58, 22)
        Me.Text614.TabIndex = 16406
        Me.Text614.Text = "TextBox1"
        Me.Text614.Visible = False
        '
        'Text613
        '
        Me.Text613.Location = New System.Drawing.Point(384, 227)
        Me.Text613.Margin = New System.Windows.Forms.Padding(0)
        Me.Text613.Name = "Text613"
        Me.Text613.Size = New System.Drawing.Size(58, 22)
        Me.Text613.TabIndex = 16405
        Me.Text613.Text = "TextBox1"
        Me.Text613.Visible = False
        '
        'Text612
        '
        Me.Text612.Location = New System.Drawing.Point(376, 219)
        Me.Text612.Margin = New System.Windows.Forms.Padding(0)
        Me.Text612.Name = "Text612"
        Me.Text612.Size = New System.Drawing.Size(58, 22)
        Me.Text612.TabIndex = 16404
        Me.Text612.Text = "TextBox1"
        Me.Text612.Visible = False
        '
        'TextB611
        '
        Me.TextB611.Location = New System.Drawing.Point(368, 211)
        Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
        Me.TextB611.Name = "TextB611"
        Me.TextB611.Size = New System.Drawing.Size(58, 22)
        Me.TextB611.TabIndex = 16403
        Me.TextB611.Text = "TextBox1"
        Me.TextB611.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(529, -148)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 58)
        Me.FramKind.TabIndex = 16122
        Me.FramKind.TabStop = False
        Me.FramKind.Text = "FramKind"
        Me.FramKind.Visible = False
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
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(63, -94)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr5.TabIndex = 16121
        Me.TxtNbr5.Text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(55, -102)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr4.TabIndex = 16120
        Me.TxtNbr4.Text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(47, -110)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr3.TabIndex = 16119
        Me.TxtNbr3.Text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(39, -118)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr2.TabIndex = 16118
        Me.TxtNbr2.Text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(31, -126)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr1.TabIndex = 16117
        Me.TxtNbr1.Text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'Cmd120
        '
        Me.Cmd120.Location = New System.Drawing.Point(584, 431)
        Me.Cmd120.Name = "Cmd120"
        Me.Cmd120.Size = New System.Drawing.Size(59, 18)
        Me.Cmd120.TabIndex = 16116
        Me.Cmd120.Text = "Button1"
        Me.Cmd120.UseVisualStyleBackColor = True
        Me.Cmd120.Visible = False
        '
        'Cmd119
        '
        Me.Cmd119.Location = New System.Drawing.Point(576, 423)
        Me.Cmd119.Name = "Cmd119"
        Me.Cmd119.Size = New System.Drawing.Size(59, 18)
        Me.Cmd119.TabIndex = 16115
        Me.Cmd119.Text = "Button1"
        Me.Cmd119.UseVisualStyleBackColor = True
        Me.Cmd119.Visible = False
        '
        'Cmd118
        '
        Me.Cmd118.Location = New System.Drawing.Point(568, 415)
        Me.Cmd118.Name = "Cmd118"
        Me.Cmd118.Size = New System.Drawing.Size(59, 18)
        Me.Cmd118.TabIndex = 16114
        Me.Cmd118.Text = "Button1"
        Me.Cmd118.UseVisualStyleBackColor = True
        Me.Cmd118.Visible = False
        '
        'Cmd117
        '
        Me.Cmd117.Location = New System.Drawing.Point(560, 407)
        Me.Cmd117.Name = "Cmd117"
        Me.Cmd117.Size = New System.Drawing.Size(59, 18)
        Me.Cmd117.TabIndex = 16113
        Me.Cmd117.Text = "Button1"
        Me.Cmd117.UseVisualStyleBackColor = True
        Me.Cmd117.Visible = False
        '
        'Cmd116
        '
        Me.Cmd116.Location = New System.Drawing.Point(552, 399)
        Me.Cmd116.Name = "Cmd116"
        Me.Cmd116.Size = New System.Drawing.Size(59, 18)
        Me.Cmd116.TabIndex = 16112
        Me.Cmd116.Text = "Button1"
        Me.Cmd116.UseVisualStyleBackColor = True
        Me.Cmd116.Visible = False
        '
        'Cmd115
        '
        Me.Cmd115.Location = New System.Drawing.Point(544, 391)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 16111
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(536, 383)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 16110
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(528, 375)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 16109
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(520, 367)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 16108
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(512, 359)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 16107
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(504, 351)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 16106
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(496, 343)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 16105
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(488, 335)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 16104
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(480, 327)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 16103
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(472, 319)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 16102
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(464, 311)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 16101
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(456, 303)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 16100
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(448, 295)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 16099
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(440, 287)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 16098
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(432, 279)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 16097
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(424, 271)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 16096
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(416, 263)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 16095
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(408, 255)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 16094
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(400, 247)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 16093
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(392, 239)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 16092
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(384, 231)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 16091
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(376, 223)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 16090
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(368, 215)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 16089
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(360, 207)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 16088
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(385, 239)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 16087
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(377, 231)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn4.TabIndex = 16086
        Me.CmdReturn4.Text = "Button1"
        Me.CmdReturn4.UseVisualStyleBackColor = True
        Me.CmdReturn4.Visible = False
        '
        'CmdReturn3
        '
        Me.CmdReturn3.Location = New System.Drawing.Point(369, 223)
        Me.CmdReturn3.Name = "CmdReturn3"
        Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn3.TabIndex = 16085
        Me.CmdReturn3.Text = "Button1"
        Me.CmdReturn3.UseVisualStyleBackColor = True
        Me.CmdReturn3.Visible = False
        '
        'CmdReturn2
        '
        Me.CmdReturn2.Location = New System.Drawing.Point(361, 215)
        Me.CmdReturn2.Name = "CmdReturn2"
        Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn2.TabIndex = 16084
        Me.CmdReturn2.Text = "Button1"
        Me.CmdReturn2.UseVisualStyleBackColor = True
        Me.CmdReturn2.Visible = False
        '
        'CmdReturn1
        '
        Me.CmdReturn1.Location = New System.Drawing.Point(353, 207)
        Me.CmdReturn1.Name = "CmdReturn1"
        Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn1.TabIndex = 16083
        Me.CmdReturn1.Text = "Button1"
        Me.CmdReturn1.UseVisualStyleBackColor = True
        Me.CmdReturn1.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(389, -62)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(59, 18)
        Me.Cmd10.TabIndex = 16082
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(393, -86)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 18)
        Me.Cmd00.TabIndex = 16081
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(230, -96)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 16080
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(243, -138)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 16079
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'CmdPiOdr
        '
        Me.CmdPiOdr.Location = New System.Drawing.Point(318, 53)
        Me.CmdPiOdr.Name = "CmdPiOdr"
        Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
        Me.CmdPiOdr.TabIndex = 16078
        Me.CmdPiOdr.Text = "CmdPiOdr"
        Me.CmdPiOdr.UseVisualStyleBackColor = True
        Me.CmdPiOdr.Visible = False
        '
        'TextF2
        '
        Me.TextF2.Location = New System.Drawing.Point(315, 22)
        Me.TextF2.Name = "TextF2"
        Me.TextF2.Size = New System.Drawing.Size(69, 22)
        Me.TextF2.TabIndex = 16077
        Me.TextF2.Text = "TextF2"
        Me.TextF2.Visible = False
        '
        'TextQtNo
        '
        Me.TextQtNo.Location = New System.Drawing.Point(316, -8)
        Me.TextQtNo.Name = "TextQtNo"
        Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
        Me.TextQtNo.TabIndex = 16076
        Me.TextQtNo.Text = "TextQtNo"
        Me.TextQtNo.Visible = False
        '
        'TextPcnt
        '
        Me.TextPcnt.Location = New System.Drawing.Point(315, -37)
        Me.TextPcnt.Name = "TextPcnt"
        Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
        Me.TextPcnt.TabIndex = 16075
        Me.TextPcnt.Text = "TxtPcnt"
        Me.TextPcnt.Visible = False
        '
        'TxtCstm
        '
        Me.TxtCstm.Location = New System.Drawing.Point(313, -66)
        Me.TxtCstm.Name = "TxtCstm"
        Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
        Me.TxtCstm.TabIndex = 16074
        Me.TxtCstm.Text = "TxtCstm"
        Me.TxtCstm.Visible = False
        '
        'TxtCnty
        '
        Me.TxtCnty.Location = New System.Drawing.Point(313, -90)
        Me.TxtCnty.Name = "TxtCnty"
        Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
        Me.TxtCnty.TabIndex = 16073
        Me.TxtCnty.Text = "TxtCnty"
        Me.TxtCnty.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(311, -115)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(66, 22)
        Me.CmdSave.TabIndex = 16072
        Me.CmdSave.Text = "CmdSave"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(309, -138)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn0.TabIndex = 16071
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'CmdJalrinex
        '
        Me.CmdJalrinex.Location = New System.Drawing.Point(390, -37)
        Me.CmdJalrinex.Name = "CmdJalrinex"
        Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
        Me.CmdJalrinex.TabIndex = 16070
        Me.CmdJalrinex.Text = "CmdJalrinex"
        Me.CmdJalrinex.UseVisualStyleBackColor = True
        Me.CmdJalrinex.Visible = False
        '
        'CmdPrtA
        '
        Me.CmdPrtA.Location = New System.Drawing.Point(401, 128)
        Me.CmdPrtA.Name = "CmdPrtA"
        Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
        Me.CmdPrtA.TabIndex = 16069
        Me.CmdPrtA.Text = "CmdPrtA"
        Me.CmdPrtA.UseVisualStyleBackColor = True
        Me.CmdPrtA.Visible = False
        '
        'CmdPrt
        '
        Me.CmdPrt.Location = New System.Drawing.Point(397, 111)
        Me.CmdPrt.Name = "CmdPrt"
        Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
        Me.CmdPrt.TabIndex = 16068
        Me.CmdPrt.Text = "CmdPrt"
        Me.CmdPrt.UseVisualStyleBackColor = True
        Me.CmdPrt.Visible = False
        '
        'CmdPict
        '
        Me.CmdPict.Location = New System.Drawing.Point(396, 85)
        Me.CmdPict.Name = "CmdPict"
        Me.CmdPict.Size = New System.Drawing.Size(63, 20)
        Me.CmdPict.TabIndex = 16067
        Me.CmdPict.Text = "CmdPict"
        Me.CmdPict.UseVisualStyleBackColor = True
        Me.CmdPict.Visible = False
        '
        'CmdOdQtSt0
        '
        Me.CmdOdQtSt0.Location = New System.Drawing.Point(393, 63)
        Me.CmdOdQtSt0.Name = "CmdOdQtSt0"
        Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt0.TabIndex = 16066
        Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
        Me.CmdOdQtSt0.UseVisualStyleBackColor = True
        Me.CmdOdQtSt0.Visible = False
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(393, 37)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
        Me.CmdItmCsRec.TabIndex = 16065
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'CmdHiLowRtn
        '
        Me.CmdHiLowRtn.Location = New System.Drawing.Point(389, 12)
        Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
        Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
        Me.CmdHiLowRtn.TabIndex = 16064
        Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
        Me.CmdHiLowRtn.UseVisualStyleBackColor = True
        Me.CmdHiLowRtn.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(389, -12)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
        Me.CmdEnd.TabIndex = 16063
        Me.CmdEnd.Text = "CmdEnd"
        Me.CmdEnd.UseVisualStyleBackColor = True
        Me.CmdEnd.Visible = False
        '
        'ChkToDes
        '
        Me.ChkToDes.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDes.AutoSize = True
        Me.ChkToDes.Location = New System.Drawing.Point(385, -109)
        Me.ChkToDes.Name = "ChkToDes"
        Me.ChkToDes.Size = New System.Drawing.Size(65, 22)
        Me.ChkToDes.TabIndex = 16062
        Me.ChkToDes.Text = "ChkToDes"
        Me.ChkToDes.UseVisualStyleBackColor = True
        Me.ChkToDes.Visible = False
        '
        'ChkToDbs
        '
        Me.ChkToDbs.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDbs.AutoSize = True
        Me.ChkToDbs.Location = New System.Drawing.Point(388, -136)
        Me.ChkToDbs.Name = "ChkToDbs"
        Me.ChkToDbs.Size = New System.Drawing.Size(66, 22)
        Me.ChkToDbs.TabIndex = 16061
        Me.ChkToDbs.Text = "ChkToDbs"
        Me.ChkToDbs.UseVisualStyleBackColor = True
        Me.ChkToDbs.Visible = False
        '
        'Text85
        '
        Me.Text85.Location = New System.Drawing.Point(7, -150)
        Me.Text85.Margin = New System.Windows.Forms.Padding(0)
        Me.Text85.Name = "Text85"
        Me.Text85.Size = New System.Drawing.Size(58, 22)
        Me.Text85.TabIndex = 16060
        Me.Text85.Text = "TextBox1"
        Me.Text85.Visible = False
        '
        'Text84
        '
        Me.Text84.Location = New System.Drawing.Point(7, -150)
        Me.Text84.Margin = New System.Windows.Forms.Padding(0)
        Me.Text84.Name = "Text84"
        Me.Text84.Size = New System.Drawing.Size(58, 22)
        Me.Text84.TabIndex = 16059
        Me.Text84.Text = "TextBox4"
        Me.Text84.Visible = False
        '
        'Text83
        '
        Me.Text83.Location = New System.Drawing.Point(7, -150)
        Me.Text83.Margin = New System.Windows.Forms.Padding(0)
        Me.Text83.Name = "Text83"
        Me.Text83.Size = New System.Drawing.Size(58, 22)
        Me.Text83.TabIndex = 16058
        Me.Text83.Text = "Text83"
        Me.Text83.Visible = False
        '
        'Text82
        '
        Me.Text82.Location = New System.Drawing.Point(7, -150)
        Me.Text82.Margin = New System.Windows.Forms.Padding(0)
        Me.Text82.Name = "Text82"
        Me.Text82.Size = New System.Drawing.Size(58, 22)
        Me.Text82.TabIndex = 16057
        Me.Text82.Text = "Text82"
        Me.Text82.Visible = False
        '
        'Text81
        '
        Me.Text81.Location = New System.Drawing.Point(7, -150)
        Me.Text81.Margin = New System.Windows.Forms.Padding(0)
        Me.Text81.Name = "Text81"
        Me.Text81.Size = New System.Drawing.Size(58, 22)
        Me.Text81.TabIndex = 16056
        Me.Text81.Text = "Text81"
        Me.Text81.Visible = False
        '
        'Text80
        '
        Me.Text80.Location = New System.Drawing.Point(473, 175)
        Me.Text80.Margin = New System.Windows.Forms.Padding(0)
        Me.Text80.Name = "Text80"
        Me.Text80.Size = New System.Drawing.Size(58, 22)
        Me.Text80.TabIndex = 16055
        Me.Text80.Text = "Text80"
        Me.Text80.Visible = False
        '
        'Text720
        '
        Me.Text720.Location = New System.Drawing.Point(7, -150)
        Me.Text720.Margin = New System.Windows.Forms.Padding(0)
        Me.Text720.Name = "Text720"
        Me.Text720.Size = New System.Drawing.Size(58, 22)
        Me.Text720.TabIndex = 16054
        Me.Text720.Text = "TextBox1"
        Me.Text720.Visible = False
        '
        'Text719
        '
        Me.Text719.Location = New System.Drawing.Point(7, -150)
        Me.Text719.Margin = New System.Windows.Forms.Padding(0)
        Me.Text719.Name = "Text719"
        Me.Text719.Size = New System.Drawing.Size(58, 22)
        Me.Text719.TabIndex = 16053
        Me.Text719.Text = "TextBox1"
        Me.Text719.Visible = False
        '
        'Text718
        '
        Me.Text718.Location = New System.Drawing.Point(7, -150)
        Me.Text718.Margin = New System.Windows.Forms.Padding(0)
        Me.Text718.Name = "Text718"
        Me.Text718.Size = New System.Drawing.Size(58, 22)
        Me.Text718.TabIndex = 16052
        Me.Text718.Text = "TextBox1"
        Me.Text718.Visible = False
        '
        'Text717
        '
        Me.Text717.Location = New System.Drawing.Point(7, -150)
        Me.Text717.Margin = New System.Windows.Forms.Padding(0)
        Me.Text717.Name = "Text717"
        Me.Text717.Size = New System.Drawing.Size(58, 22)
        Me.Text717.TabIndex = 16051
        Me.Text717.Text = "TextBox1"
        Me.Text717.Visible = False
        '
        'Text716
        '
        Me.Text716.Location = New System.Drawing.Point(7, -150)
        Me.Text716.Margin = New System.Windows.Forms.Padding(0)
        Me.Text716.Name = "Text716"
        Me.Text716.Size = New System.Drawing.Size(58, 22)
        Me.Text716.TabIndex = 16050
        Me.Text716.Text = "TextBox1"
        Me.Text716.Visible = False
        '
        'Text715
        '
        Me.Text715.Location = New System.Drawing.Point(7, -150)
        Me.Text715.Margin = New System.Windows.Forms.Padding(0)
        Me.Text715.Name = "Text715"
        Me.Text715.Size = New System.Drawing.Size(58, 22)
        Me.Text715.TabIndex = 16049
        Me.Text715.Text = "TextBox1"
        Me.Text715.Visible = False
        '
        'Text714
        '
        Me.Text714.Location = New System.Drawing.Point(7, -150)
        Me.Text714.Margin = New System.Windows.Forms.Padding(0)
        Me.Text714.Name = "Text714"
        Me.Text714.Size = New System.Drawing.Size(58, 22)
        Me.Text714.TabIndex = 16048
        Me.Text714.Text = "TextBox1"
        Me.Text714.Visible = False
        '
        'Text713
        '
        Me.Text713.Location = New System.Drawing.Point(7, -150)
        Me.Text713.Margin = New System.Windows.Forms.Padding(0)
        Me.Text713.Name = "Text713"
        Me.Text713.Size = New System.Drawing.Size(58, 22)
        Me.Text713.TabIndex = 16047
        Me.Text713.Text = "TextBox1"
        Me.Text713.Visible = False
        '
        'Text712
        '
        Me.Text712.Location = New System.Drawing.Point(7, -150)
        Me.Text712.Margin = New System.Windows.Forms.Padding(0)
        Me.Text712.Name = "Text712"
        Me.Text712.Size = New System.Drawing.Size(58, 22)
        Me.Text712.TabIndex = 16046
        Me.Text712.Text = "TextBox1"
        Me.Text712.Visible = False
        '
        'Text711
        '
        Me.Text711.Location = New System.Drawing.Point(7, -150)
        Me.Text711.Margin = New System.Windows.Forms.Padding(0)
        Me.Text711.Name = "Text711"
        Me.Text711.Size = New System.Drawing.Size(58, 22)
        Me.Text711.TabIndex = 16045
        Me.Text711.Text = "TextBox1"
        Me.Text711.Visible = False
        '
        'Text710
        '
        Me.Text710.Location = New System.Drawing.Point(7, -150)
        Me.Text710.Margin = New System.Windows.Forms.Padding(0)
        Me.Text710.Name = "Text710"
        Me.Text710.Size = New System.Drawing.Size(58, 22)
        Me.Text710.TabIndex = 16044
        Me.Text710.Text = "TextBox1"
        Me.Text710.Visible = False
        '
        'Text79
        '
        Me.Text79.Location = New System.Drawing.Point(7, -150)
        Me.Text79.Margin = New System.Windows.Forms.Padding(0)
        Me.Text79.Name = "Text79"
        Me.Text79.Size = New System.Drawing.Size(58, 22)
        Me.Text79.TabIndex = 16043
        Me.Text79.Text = "TextBox1"
        Me.Text79.Visible = False
        '
        'Text78
        '
        Me.Text78.Location = New System.Drawing.Point(7, -150)
        Me.Text78.Margin = New System.Windows.Forms.Padding(0)
        Me.Text78.Name = "Text78"
        Me.Text78.Size = New System.Drawing.Size(58, 22)
        Me.Text78.TabIndex = 16042
        Me.Text78.Text = "TextBox1"
        Me.Text78.Visible = False
        '
        'Text77
        '
        Me.Text77.Location = New System.Drawing.Point(7, -150)
        Me.Text77.Margin = New System.Windows.Forms.Padding(0)
        Me.Text77.Name = "Text77"
        Me.Text77.Size = New System.Drawing.Size(58, 22)
        Me.Text77.TabIndex = 16041
        Me.Text77.Text = "TextBox1"
        Me.Text77.Visible = False
        '
        'Text76
        '
        Me.Text76.Location = New System.Drawing.Point(7, -150)
        Me.Text76.Margin = New System.Windows.Forms.Padding(0)
        Me.Text76.Name = "Text76"
        Me.Text76.Size = New System.Drawing.Size(58, 22)
        Me.Text76.TabIndex = 16040
        Me.Text76.Text = "TextBox1"
        Me.Text76.Visible = False
        '
        'Text75
        '
        Me.Text75.Location = New System.Drawing.Point(7, -150)
        Me.Text75.Margin = New System.Windows.Forms.Padding(0)
        Me.Text75.Name = "Text75"
        Me.Text75.Size = New System.Drawing.Size(58, 22)
        Me.Text75.TabIndex = 16039
        Me.Text75.Text = "TextBox1"
        Me.Text75.Visible = False
        '
        'Text74
        '
        Me.Text74.Location = New System.Drawing.Point(7, -150)
        Me.Text74.Margin = New System.Windows.Forms.Padding(0)
        Me.Text74.Name = "Text74"
        Me.Text74.Size = New System.Drawing.Size(58, 22)
        Me.Text74.TabIndex = 16038
        Me.Text74.Text = "TextBox1"
        Me.Text74.Visible = False
        '
        'Text73
        '
        Me.Text73.Location = New System.Drawing.Point(7, -150)
        Me.Text73.Margin = New System.Windows.Forms.Padding(0)
        Me.Text73.Name = "Text73"
        Me.Text73.Size = New System.Drawing.Size(58, 22)
        Me.Text73.TabIndex = 16037
        Me.Text73.Text = "TextBox1"
        Me.Text73.Visible = False
        '
        'Text72
        '
        Me.Text72.Location = New System.Drawing.Point(7, -150)
        Me.Text72.Margin = New System.Windows.Forms.Padding(0)
        Me.Text72.Name = "Text72"
        Me.Text72.Size = New System.Drawing.Size(58, 22)
        Me.Text72.TabIndex = 16036
        Me.Text72.Text = "TextBox1"
        Me.Text72.Visible = False
        '
        'Text71
        '
        Me.Text71.Location = New System.Drawing.Point(7, -150)
        Me.Text71.Margin = New System.Windows.Forms.Padding(0)
        Me.Text71.Name = "Text71"
        Me.Text71.Size = New System.Drawing.Size(58, 22)
        Me.Text71.TabIndex = 16035
        Me.Text71.Text = "TextBox1"
        Me.Text71.Visible = False
        '
        'Text70
        '
        Me.Text70.Location = New System.Drawing.Point(475, 154)
        Me.Text70.Margin = New System.Windows.Forms.Padding(0)
        Me.Text70.Name = "Text70"
        Me.Text70.Size = New System.Drawing.Size(58, 22)
        Me.Text70.TabIndex = 16034
        Me.Text70.Text = "Text70"
        Me.Text70.Visible = False
        '
        'Text610
        '
        Me.Text610.Location = New System.Drawing.Point(7, -150)
        Me.Text610.Margin = New System.Windows.Forms.Padding(0)
        Me.Text610.Name = "Text610"
        Me.Text610.Size = New System.Drawing.Size(58, 22)
        Me.Text610.TabIndex = 16033
        Me.Text610.Text = "TextBox1"
        Me.Text610.Visible = False
        '
        'Text69
        '
        Me.Text69.Location = New System.Drawing.Point(7, -150)
        Me.Text69.Margin = New System.Windows.Forms.Padding(0)
        Me.Text69.Name = "Text69"
        Me.Text69.Size = New System.Drawing.Size(58, 22)
        Me.Text69.TabIndex = 16032
        Me.Text69.Text = "TextBox1"
        Me.Text69.Visible = False
        '
        'Text68
        '
        Me.Text68.Location = New System.Drawing.Point(727, 570)
        Me.Text68.Margin = New System.Windows.Forms.Padding(0)
        Me.Text68.Name = "Text68"
        Me.Text68.Size = New System.Drawing.Size(58, 22)
        Me.Text68.TabIndex = 16031
        Me.Text68.Text = "TextBox1"
        Me.Text68.Visible = False
        '
        'Text67
        '
        Me.Text67.Location = New System.Drawing.Point(719, 562)
        Me.Text67.Margin = New System.Windows.Forms.Padding(0)
        Me.Text67.Name = "Text67"
        Me.Text67.Size = New System.Drawing.Size(58, 22)
        Me.Text67.TabIndex = 16030
        Me.Text67.Text = "TextBox1"
        Me.Text67.Visible = False
        '
        'Text66
        '
        Me.Text66.Location = New System.Drawing.Point(711, 554)
        Me.Text66.Margin = New System.Windows.Forms.Padding(0)
        Me.Text66.Name = "Text66"
        Me.Text66.Size = New System.Drawing.Size(58, 22)
        Me.Text66.TabIndex = 16029
        Me.Text66.Text = "TextBox1"
        Me.Text66.Visible = False
        '
        'Text65
        '
        Me.Text65.Location = New System.Drawing.Point(703, 546)
        Me.Text65.Margin = New System.Windows.Forms.Padding(0)
        Me.Text65.Name = "Text65"
        Me.Text65.Size = New System.Drawing.Size(58, 22)
        Me.Text65.TabIndex = 16028
        Me.Text65.Text = "TextBox1"
        Me.Text65.Visible = False
        '
        'Text64
        '
        Me.Text64.Location = New System.Drawing.Point(695, 538)
        Me.Text64.Margin = New System.Windows.Forms.Padding(0)
        Me.Text64.Name = "Text64"
        Me.Text64.Size = New System.Drawing.Size(58, 22)
        Me.Text64.TabIndex = 16027
        Me.Text64.Text = "TextBox1"
        Me.Text64.Visible = False
        '
        'Text63
        '
        Me.Text63.Location = New System.Drawing.Point(687, 530)
        Me.Text63.Margin = New System.Windows.Forms.Padding(0)
        Me.Text63.Name = "Text63"
        Me.Text63.Size = New System.Drawing.Size(58, 22)
        Me.Text63.TabIndex = 16026
        Me.Text63.Text = "TextBox1"
        Me.Text63.Visible = False
        '
        'Text62
        '
        Me.Text62.Location = New System.Drawing.Point(679, 522)
        Me.Text62.Margin = New System.Windows.Forms.Padding(0)
        Me.Text62.Name = "Text62"
        Me.Text62.Size = New System.Drawing.Size(58, 22)
        Me.Text62.TabIndex = 16025
        Me.Text62.Text = "TextBox1"
        Me.Text62.Visible = False
        '
        'Text61
        '
        Me.Text61.Location = New System.Drawing.Point(671, 514)
        Me.Text61.Margin = New System.Windows.Forms.Padding(0)
        Me.Text61.Name = "Text61"
        Me.Text61.Size = New System.Drawing.Size(58, 22)
        Me.Text61.TabIndex = 16024
        Me.Text61.Text = "TextBox1"
        Me.Text61.Visible = False
        '
        'Text60
        '
        Me.Text60.Location = New System.Drawing.Point(475, 133)
        Me.Text60.Margin = New System.Windows.Forms.Padding(0)
        Me.Text60.Name = "Text60"
        Me.Text60.Size = New System.Drawing.Size(58, 22)
        Me.Text60.TabIndex = 16023
        Me.Text60.Text = "Text60"
        Me.Text60.Visible = False
        '
        'Text520
        '
        Me.Text520.Location = New System.Drawing.Point(663, 506)
        Me.Text520.Margin = New System.Windows.Forms.Padding(0)
        Me.Text520.Name = "Text520"
        Me.Text520.Size = New System.Drawing.Size(58, 22)
        Me.Text520.TabIndex = 16022
        Me.Text520.Text = "TextBox1"
        Me.Text520.Visible = False
        '
        'Text518
        '
        Me.Text518.Location = New System.Drawing.Point(655, 498)
        Me.Text518.Margin = New System.Windows.Forms.Padding(0)
        Me.Text518.Name = "Text518"
        Me.Text518.Size = New System.Drawing.Size(58, 22)
        Me.Text518.TabIndex = 16021
        Me.Text518.Text = "TextBox1"
        Me.Text518.Visible = False
        '
        'Text519
        '
        Me.Text519.Location = New System.Drawing.Point(647, 490)
        Me.Text519.Margin = New System.Windows.Forms.Padding(0)
        Me.Text519.Name = "Text519"
        Me.Text519.Size = New System.Drawing.Size(58, 22)
        Me.Text519.TabIndex = 16020
        Me.Text519.Text = "TextBox1"
        Me.Text519.Visible = False
        '
        'Text517
        '
        Me.Text517.Location = New System.Drawing.Point(639, 482)
        Me.Text517.Margin = New System.Windows.Forms.Padding(0)
        Me.Text517.Name = "Text517"
        Me.Text517.Size = New System.Drawing.Size(58, 22)
        Me.Text517.TabIndex = 16019
        Me.Text517.Text = "TextBox1"
        Me.Text517.Visible = False
        '
        'Text516
        '
        Me.Text516.Location = New System.Drawing.Point(631, 474)
        Me.Text516.Margin = New System.Windows.Forms.Padding(0)
        Me.Text516.Name = "Text516"
        Me.Text516.Size = New System.Drawing.Size(58, 22)
        Me.Text516.TabIndex = 16018
        Me.Text516.Text = "TextBox1"
        Me.Text516.Visible = False
        '
        'Text515
        '
        Me.Text515.Location = New System.Drawing.Point(623, 466)
        Me.Text515.Margin = New System.Windows.Forms.Padding(0)
        Me.Text515.Name = "Text515"
        Me.Text515.Size = New System.Drawing.Size(58, 22)
        Me.Text515.TabIndex = 16017
        Me.Text515.Text = "TextBox1"
        Me.Text515.Visible = False
        '
        'Text514
        '
        Me.Text514.Location = New System.Drawing.Point(615, 458)
        Me.Text514.Margin = New System.Windows.Forms.Padding(0)
        Me.Text514.Name = "Text514"
        Me.Text514.Size = New System.Drawing.Size(58, 22)
        Me.Text514.TabIndex = 16016
        Me.Text514.Text = "TextBox1"
        Me.Text514.Visible = False
        '
        'Text513
        '
        Me.Text513.Location = New System.Drawing.Point(607, 450)
        Me.Text513.Margin = New System.Windows.Forms.Padding(0)
        Me.Text513.Name = "Text513"
        Me.Text513.Size = New System.Drawing.Size(58, 22)
        Me.Text513.TabIndex = 16015
        Me.Text513.Text = "TextBox1"
        Me.Text513.Visible = False
        '
        'Text512
        '
        Me.Text512.Location = New System.Drawing.Point(599, 442)
        Me.Text512.Margin = New System.Windows.Forms.Padding(0)
        Me.Text512.Name = "Text512"
        Me.Text512.Size = New System.Drawing.Size(58, 22)
        Me.Text512.TabIndex = 16014
        Me.Text512.Text = "TextBox1"
        Me.Text512.Visible = False
        '
        'Text511
        '
        Me.Text511.Location = New System.Drawing.Point(591, 434)
        Me.Text511.Margin = New System.Windows.Forms.Padding(0)
        Me.Text511.Name = "Text511"
        Me.Text511.Size = New System.Drawing.Size(58, 22)
        Me.Text511.TabIndex = 16013
        Me.Text511.Text = "TextBox1"
        Me.Text511.Visible = False
        '
        'Text510
        '
        Me.Text510.Location = New System.Drawing.Point(583, 426)
        Me.Text510.Margin = New System.Windows.Forms.Padding(0)
        Me.Text510.Name = "Text510"
        Me.Text510.Size = New System.Drawing.Size(58, 22)
        Me.Text510.TabIndex = 16012
        Me.Text510.Text = "TextBox1"
        Me.Text510.Visible = False
        '
        'Text59
        '
        Me.Text59.Location = New System.Drawing.Point(575, 418)
        Me.Text59.Margin = New System.Windows.Forms.Padding(0)
        Me.Text59.Name = "Text59"
        Me.Text59.Size = New System.Drawing.Size(58, 22)
        Me.Text59.TabIndex = 16011
        Me.Text59.Text = "TextBox1"
        Me.Text59.Visible = False
        '
        'Text58
        '
        Me.Text58.Location = New System.Drawing.Point(567, 410)
        Me.Text58.Margin = New System.Windows.Forms.Padding(0)
        Me.Text58.Name = "Text58"
        Me.Text58.Size = New System.Drawing.Size(58, 22)
        Me.Text58.TabIndex = 16010
        Me.Text58.Text = "TextBox1"
        Me.Text58.Visible = False
        '
        'Text57
        '
        Me.Text57.Location = New System.Drawing.Point(559, 402)
        Me.Text57.Margin = New System.Windows.Forms.Padding(0)
        Me.Text57.Name = "Text57"
        Me.Text57.Size = New System.Drawing.Size(58, 22)
        Me.Text57.TabIndex = 16009
        Me.Text57.Text = "TextBox1"
        Me.Text57.Visible = False
        '
        'Text56
        '
        Me.Text56.Location = New System.Drawing.Point(551, 394)
        Me.Text56.Margin = New System.Windows.Forms.Padding(0)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(58, 22)
        Me.Text56.TabIndex = 16008
        Me.Text56.Text = "TextBox1"
        Me.Text56.Visible = False
        '
        'Text55
        '
        Me.Text55.Location = New System.Drawing.Point(543, 386)
        Me.Text55.Margin = New System.Windows.Forms.Padding(0)
        Me.Text55.Name = "Text55"
        Me.Text55.Size = New System.Drawing.Size(58, 22)
        Me.Text55.TabIndex = 16007
        Me.Text55.Text = "TextBox1"
        Me.Text55.Visible = False
        '
        'Text54
        '
        Me.Text54.Location = New System.Drawing.Point(535, 378)
        Me.Text54.Margin = New System.Windows.Forms.Padding(0)
        Me.Text54.Name = "Text54"
        Me.Text54.Size = New System.Drawing.Size(58, 22)
        Me.Text54.TabIndex = 16006
        Me.Text54.Text = "TextBox1"
        Me.Text54.Visible = False
        '
        'Text53
        '
        Me.Text53.Location = New System.Drawing.Point(527, 370)
        Me.Text53.Margin = New System.Windows.Forms.Padding(0)
        Me.Text53.Name = "Text53"
        Me.Text53.Size = New System.Drawing.Size(58, 22)
        Me.Text53.TabIndex = 16005
        Me.Text53.Text = "TextBox1"
        Me.Text53.Visible = False
        '
        'Text52
        '
        Me.Text52.Location = New System.Drawing.Point(519, 362)
        Me.Text52.Margin = New System.Windows.Forms.Padding(0)
        Me.Text52.Name = "Text52"
        Me.Text52.Size = New System.Drawing.Size(58, 22)
        Me.Text52.TabIndex = 16004
        Me.Text52.Text = "TextBox1"
        Me.Text52.Visible = False
        '
        'Text51
        '
        Me.Text51.Location = New System.Drawing.Point(511, 354)
        Me.Text51.Margin = New System.Windows.Forms.Padding(0)
        Me.Text51.Name = "Text51"
        Me.Text51.Size = New System.Drawing.Size(58, 22)
        Me.Text51.TabIndex = 16003
        Me.Text51.Text = "TextBox1"
        Me.Text51.Visible = False
        '
        'Text50
        '
        Me.Text50.Location = New System.Drawing.Point(477, 109)
        Me.Text50.Margin = New System.Windows.Forms.Padding(0)
        Me.Text50.Name = "Text50"
        Me.Text50.Size = New System.Drawing.Size(58, 22)
        Me.Text50.TabIndex = 16002
        Me.Text50.Text = "Text50"
        Me.Text50.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(369, 213)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 15801
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(361, 205)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 15800
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(472, 23)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 15799
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'DGd9
        '
        Me.DGd9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd9.Location = New System.Drawing.Point(69, 300)
        Me.DGd9.Name = "DGd9"
        Me.DGd9.RowTemplate.Height = 24
        Me.DGd9.Size = New System.Drawing.Size(45, 47)
        Me.DGd9.TabIndex = 15798
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(16, 297)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 15797
        Me.DGd1.Visible = False
        '
        'FrameStdPk
        '
        Me.FrameStdPk.Controls.Add(Me.OptNoStd)
        Me.FrameStdPk.Controls.Add(Me.OptStdPk)
        Me.FrameStdPk.Location = New System.Drawing.Point(342, 408)
        Me.FrameStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Name = "FrameStdPk"
        Me.FrameStdPk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Size = New System.Drawing.Size(109, 45)
        Me.FrameStdPk.TabIndex = 16402
        Me.FrameStdPk.TabStop = False
        Me.FrameStdPk.Text = "FrameStkPk"
        Me.FrameStdPk.Visible = False
        '
        'FrameDelivery
        '
        Me.FrameDelivery.Controls.Add(Me.OptWhouse)
        Me.FrameDelivery.Controls.Add(Me.OptFcty)
    End Sub

End Class
