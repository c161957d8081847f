Partial Class ExpOdQtStatuChk
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'Label59
        '
        Label59.AutoSize = True
        Label59.Location = New System.Drawing.Point(-16, -9)
        Label59.Margin = New System.Windows.Forms.Padding(0)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(41, 12)
        Label59.TabIndex = 16619
        Label59.Text = "Label1"
        Label59.Visible = False
        '
        'Label58
        '
        Label58.AutoSize = True
        Label58.Location = New System.Drawing.Point(-16, -9)
        Label58.Margin = New System.Windows.Forms.Padding(0)
        Label58.Name = "Label58"
        Label58.Size = New System.Drawing.Size(41, 12)
        Label58.TabIndex = 16618
        Label58.Text = "Label1"
        Label58.Visible = False
        '
        'Label57
        '
        Label57.AutoSize = True
        Label57.Location = New System.Drawing.Point(-16, -9)
        Label57.Margin = New System.Windows.Forms.Padding(0)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(41, 12)
        Label57.TabIndex = 16617
        Label57.Text = "Label1"
        Label57.Visible = False
        '
        'Label56
        '
        Label56.AutoSize = True
        Label56.Location = New System.Drawing.Point(-16, -9)
        Label56.Margin = New System.Windows.Forms.Padding(0)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(41, 12)
        Label56.TabIndex = 16616
        Label56.Text = "Label1"
        Label56.Visible = False
        '
        'Label55
        '
        Label55.AutoSize = True
        Label55.Location = New System.Drawing.Point(-16, -9)
        Label55.Margin = New System.Windows.Forms.Padding(0)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(41, 12)
        Label55.TabIndex = 16615
        Label55.Text = "Label1"
        Label55.Visible = False
        '
        'Label54
        '
        Label54.AutoSize = True
        Label54.Location = New System.Drawing.Point(-16, -9)
        Label54.Margin = New System.Windows.Forms.Padding(0)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(41, 12)
        Label54.TabIndex = 16614
        Label54.Text = "Label1"
        Label54.Visible = False
        '
        'Label53
        '
        Label53.AutoSize = True
        Label53.Location = New System.Drawing.Point(-16, -9)
        Label53.Margin = New System.Windows.Forms.Padding(0)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(41, 12)
        Label53.TabIndex = 16613
        Label53.Text = "Label1"
        Label53.Visible = False
        '
        'Label52
        '
        Label52.AutoSize = True
        Label52.Location = New System.Drawing.Point(-16, -9)
        Label52.Margin = New System.Windows.Forms.Padding(0)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(41, 12)
        Label52.TabIndex = 16612
        Label52.Text = "Label1"
        Label52.Visible = False
        '
        'Label51
        '
        Label51.AutoSize = True
        Label51.Location = New System.Drawing.Point(-16, -9)
        Label51.Margin = New System.Windows.Forms.Padding(0)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(41, 12)
        Label51.TabIndex = 16611
        Label51.Text = "Label1"
        Label51.Visible = False
        '
        'Label50
        '
        Label50.AutoSize = True
        Label50.Location = New System.Drawing.Point(448, 73)
        Label50.Margin = New System.Windows.Forms.Padding(0)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(47, 12)
        Label50.TabIndex = 16610
        Label50.Text = "Label50"
        Label50.Visible = False
        '
        'Label4110
        '
        Label4110.AutoSize = True
        Label4110.Location = New System.Drawing.Point(-16, -9)
        Label4110.Margin = New System.Windows.Forms.Padding(0)
        Label4110.Name = "Label4110"
        Label4110.Size = New System.Drawing.Size(41, 12)
        Label4110.TabIndex = 16609
        Label4110.Text = "Label1"
        Label4110.Visible = False
        '
        'Label4109
        '
        Label4109.AutoSize = True
        Label4109.Location = New System.Drawing.Point(-16, -9)
        Label4109.Margin = New System.Windows.Forms.Padding(0)
        Label4109.Name = "Label4109"
        Label4109.Size = New System.Drawing.Size(41, 12)
        Label4109.TabIndex = 16608
        Label4109.Text = "Label1"
        Label4109.Visible = False
        '
        'Label4108
        '
        Label4108.AutoSize = True
        Label4108.Location = New System.Drawing.Point(-16, -9)
        Label4108.Margin = New System.Windows.Forms.Padding(0)
        Label4108.Name = "Label4108"
        Label4108.Size = New System.Drawing.Size(41, 12)
        Label4108.TabIndex = 16607
        Label4108.Text = "Label1"
        Label4108.Visible = False
        '
        'Label4107
        '
        Label4107.AutoSize = True
        Label4107.Location = New System.Drawing.Point(-16, -9)
        Label4107.Margin = New System.Windows.Forms.Padding(0)
        Label4107.Name = "Label4107"
        Label4107.Size = New System.Drawing.Size(41, 12)
        Label4107.TabIndex = 16606
        Label4107.Text = "Label1"
        Label4107.Visible = False
        '
        'Label4106
        '
        Label4106.AutoSize = True
        Label4106.Location = New System.Drawing.Point(-16, -9)
        Label4106.Margin = New System.Windows.Forms.Padding(0)
        Label4106.Name = "Label4106"
        Label4106.Size = New System.Drawing.Size(41, 12)
        Label4106.TabIndex = 16605
        Label4106.Text = "Label1"
        Label4106.Visible = False
        '
        'Label4105
        '
        Label4105.AutoSize = True
        Label4105.Location = New System.Drawing.Point(-16, -9)
        Label4105.Margin = New System.Windows.Forms.Padding(0)
        Label4105.Name = "Label4105"
        Label4105.Size = New System.Drawing.Size(41, 12)
        Label4105.TabIndex = 16604
        Label4105.Text = "Label1"
        Label4105.Visible = False
        '
        'Label4104
        '
        Label4104.AutoSize = True
        Label4104.Location = New System.Drawing.Point(-16, -9)
        Label4104.Margin = New System.Windows.Forms.Padding(0)
        Label4104.Name = "Label4104"
        Label4104.Size = New System.Drawing.Size(41, 12)
        Label4104.TabIndex = 16603
        Label4104.Text = "Label1"
        Label4104.Visible = False
        '
        'Label4103
        '
        Label4103.AutoSize = True
        Label4103.Location = New System.Drawing.Point(-16, -9)
        Label4103.Margin = New System.Windows.Forms.Padding(0)
        Label4103.Name = "Label4103"
        Label4103.Size = New System.Drawing.Size(41, 12)
        Label4103.TabIndex = 16602
        Label4103.Text = "Label1"
        Label4103.Visible = False
        '
        'Label4102
        '
        Label4102.AutoSize = True
        Label4102.Location = New System.Drawing.Point(-16, -9)
        Label4102.Margin = New System.Windows.Forms.Padding(0)
        Label4102.Name = "Label4102"
        Label4102.Size = New System.Drawing.Size(41, 12)
        Label4102.TabIndex = 16601
        Label4102.Text = "Label1"
        Label4102.Visible = False
        '
        'Label4101
        '
        Label4101.AutoSize = True
        Label4101.Location = New System.Drawing.Point(-16, -9)
        Label4101.Margin = New System.Windows.Forms.Padding(0)
        Label4101.Name = "Label4101"
        Label4101.Size = New System.Drawing.Size(41, 12)
        Label4101.TabIndex = 16600
        Label4101.Text = "Label1"
        Label4101.Visible = False
        '
        'Label4100
        '
        Label4100.AutoSize = True
        Label4100.Location = New System.Drawing.Point(-16, -9)
        Label4100.Margin = New System.Windows.Forms.Padding(0)
        Label4100.Name = "Label4100"
        Label4100.Size = New System.Drawing.Size(41, 12)
        Label4100.TabIndex = 16599
        Label4100.Text = "Label1"
        Label4100.Visible = False
        '
        'Label499
        '
        Label499.AutoSize = True
        Label499.Location = New System.Drawing.Point(-16, -9)
        Label499.Margin = New System.Windows.Forms.Padding(0)
        Label499.Name = "Label499"
        Label499.Size = New System.Drawing.Size(41, 12)
        Label499.TabIndex = 16598
        Label499.Text = "Label1"
        Label499.Visible = False
        '
        'Label498
        '
        Label498.AutoSize = True
        Label498.Location = New System.Drawing.Point(-16, -9)
        Label498.Margin = New System.Windows.Forms.Padding(0)
        Label498.Name = "Label498"
        Label498.Size = New System.Drawing.Size(41, 12)
        Label498.TabIndex = 16597
        Label498.Text = "Label1"
        Label498.Visible = False
        '
        'Label497
        '
        Label497.AutoSize = True
        Label497.Location = New System.Drawing.Point(-16, -9)
        Label497.Margin = New System.Windows.Forms.Padding(0)
        Label497.Name = "Label497"
        Label497.Size = New System.Drawing.Size(41, 12)
        Label497.TabIndex = 16596
        Label497.Text = "Label1"
        Label497.Visible = False
        '
        'Label496
        '
        Label496.AutoSize = True
        Label496.Location = New System.Drawing.Point(-16, -9)
        Label496.Margin = New System.Windows.Forms.Padding(0)
        Label496.Name = "Label496"
        Label496.Size = New System.Drawing.Size(41, 12)
        Label496.TabIndex = 16595
        Label496.Text = "Label1"
        Label496.Visible = False
        '
        'Label495
        '
        Label495.AutoSize = True
        Label495.Location = New System.Drawing.Point(-16, -9)
        Label495.Margin = New System.Windows.Forms.Padding(0)
        Label495.Name = "Label495"
        Label495.Size = New System.Drawing.Size(41, 12)
        Label495.TabIndex = 16594
        Label495.Text = "Label1"
        Label495.Visible = False
        '
        'Label494
        '
        Label494.AutoSize = True
        Label494.Location = New System.Drawing.Point(-16, -9)
        Label494.Margin = New System.Windows.Forms.Padding(0)
        Label494.Name = "Label494"
        Label494.Size = New System.Drawing.Size(41, 12)
        Label494.TabIndex = 16593
        Label494.Text = "Label1"
        Label494.Visible = False
        '
        'Label493
        '
        Label493.AutoSize = True
        Label493.Location = New System.Drawing.Point(-16, -9)
        Label493.Margin = New System.Windows.Forms.Padding(0)
        Label493.Name = "Label493"
        Label493.Size = New System.Drawing.Size(41, 12)
        Label493.TabIndex = 16592
        Label493.Text = "Label1"
        Label493.Visible = False
        '
        'Label492
        '
        Label492.AutoSize = True
        Label492.Location = New System.Drawing.Point(-16, -9)
        Label492.Margin = New System.Windows.Forms.Padding(0)
        Label492.Name = "Label492"
        Label492.Size = New System.Drawing.Size(41, 12)
        Label492.TabIndex = 16591
        Label492.Text = "Label1"
        Label492.Visible = False
        '
        'Label491
        '
        Label491.AutoSize = True
        Label491.Location = New System.Drawing.Point(-16, -9)
        Label491.Margin = New System.Windows.Forms.Padding(0)
        Label491.Name = "Label491"
        Label491.Size = New System.Drawing.Size(41, 12)
        Label491.TabIndex = 16590
        Label491.Text = "Label1"
        Label491.Visible = False
        '
        'Label490
        '
        Label490.AutoSize = True
        Label490.Location = New System.Drawing.Point(-16, -9)
        Label490.Margin = New System.Windows.Forms.Padding(0)
        Label490.Name = "Label490"
        Label490.Size = New System.Drawing.Size(41, 12)
        Label490.TabIndex = 16589
        Label490.Text = "Label1"
        Label490.Visible = False
        '
        'Label489
        '
        Label489.AutoSize = True
        Label489.Location = New System.Drawing.Point(-16, -9)
        Label489.Margin = New System.Windows.Forms.Padding(0)
        Label489.Name = "Label489"
        Label489.Size = New System.Drawing.Size(41, 12)
        Label489.TabIndex = 16588
        Label489.Text = "Label1"
        Label489.Visible = False
        '
        'Label488
        '
        Label488.AutoSize = True
        Label488.Location = New System.Drawing.Point(-16, -9)
        Label488.Margin = New System.Windows.Forms.Padding(0)
        Label488.Name = "Label488"
        Label488.Size = New System.Drawing.Size(41, 12)
        Label488.TabIndex = 16587
        Label488.Text = "Label1"
        Label488.Visible = False
        '
        'Label487
        '
        Label487.AutoSize = True
        Label487.Location = New System.Drawing.Point(-16, -9)
        Label487.Margin = New System.Windows.Forms.Padding(0)
        Label487.Name = "Label487"
        Label487.Size = New System.Drawing.Size(41, 12)
        Label487.TabIndex = 16586
        Label487.Text = "Label1"
        Label487.Visible = False
        '
        'Label486
        '
        Label486.AutoSize = True
        Label486.Location = New System.Drawing.Point(-16, -9)
        Label486.Margin = New System.Windows.Forms.Padding(0)
        Label486.Name = "Label486"
        Label486.Size = New System.Drawing.Size(41, 12)
        Label486.TabIndex = 16585
        Label486.Text = "Label1"
        Label486.Visible = False
        '
        'Label485
        '
        Label485.AutoSize = True
        Label485.Location = New System.Drawing.Point(-16, -9)
        Label485.Margin = New System.Windows.Forms.Padding(0)
        Label485.Name = "Label485"
        Label485.Size = New System.Drawing.Size(41, 12)
        Label485.TabIndex = 16584
        Label485.Text = "Label1"
        Label485.Visible = False
        '
        'Label484
        '
        Label484.AutoSize = True
        Label484.Location = New System.Drawing.Point(-16, -9)
        Label484.Margin = New System.Windows.Forms.Padding(0)
        Label484.Name = "Label484"
        Label484.Size = New System.Drawing.Size(41, 12)
        Label484.TabIndex = 16583
        Label484.Text = "Label1"
        Label484.Visible = False
        '
        'Label483
        '
        Label483.AutoSize = True
        Label483.Location = New System.Drawing.Point(-16, -9)
        Label483.Margin = New System.Windows.Forms.Padding(0)
        Label483.Name = "Label483"
        Label483.Size = New System.Drawing.Size(41, 12)
        Label483.TabIndex = 16582
        Label483.Text = "Label1"
        Label483.Visible = False
        '
        'Label482
        '
        Label482.AutoSize = True
        Label482.Location = New System.Drawing.Point(-16, -9)
        Label482.Margin = New System.Windows.Forms.Padding(0)
        Label482.Name = "Label482"
        Label482.Size = New System.Drawing.Size(41, 12)
        Label482.TabIndex = 16581
        Label482.Text = "Label1"
        Label482.Visible = False
        '
        'Label481
        '
        Label481.AutoSize = True
        Label481.Location = New System.Drawing.Point(-16, -9)
        Label481.Margin = New System.Windows.Forms.Padding(0)
        Label481.Name = "Label481"
        Label481.Size = New System.Drawing.Size(41, 12)
        Label481.TabIndex = 16580
        Label481.Text = "Label1"
        Label481.Visible = False
        '
        'Label480
        '
        Label480.AutoSize = True
        Label480.Location = New System.Drawing.Point(-16, -9)
        Label480.Margin = New System.Windows.Forms.Padding(0)
        Label480.Name = "Label480"
        Label480.Size = New System.Drawing.Size(41, 12)
        Label480.TabIndex = 16579
        Label480.Text = "Label1"
        Label480.Visible = False
        '
        'Label479
        '
        Label479.AutoSize = True
        Label479.Location = New System.Drawing.Point(-16, -9)
        Label479.Margin = New System.Windows.Forms.Padding(0)
        Label479.Name = "Label479"
        Label479.Size = New System.Drawing.Size(41, 12)
        Label479.TabIndex = 16578
        Label479.Text = "Label1"
        Label479.Visible = False
        '
        'Label478
        '
        Label478.AutoSize = True
        Label478.Location = New System.Drawing.Point(-16, -9)
        Label478.Margin = New System.Windows.Forms.Padding(0)
        Label478.Name = "Label478"
        Label478.Size = New System.Drawing.Size(41, 12)
        Label478.TabIndex = 16577
        Label478.Text = "Label1"
        Label478.Visible = False
        '
        'CmdAray2
        '
        CmdAray2.Location = New System.Drawing.Point(352, 359)
        CmdAray2.Margin = New System.Windows.Forms.Padding(0)
        CmdAray2.Name = "CmdAray2"
        CmdAray2.Size = New System.Drawing.Size(61, 24)
        CmdAray2.TabIndex = 16838
        CmdAray2.TabStop = False
        CmdAray2.Text = "Button1"
        CmdAray2.UseVisualStyleBackColor = True
        CmdAray2.Visible = False
        '
        'CmdAray1
        '
        CmdAray1.Location = New System.Drawing.Point(344, 351)
        CmdAray1.Margin = New System.Windows.Forms.Padding(0)
        CmdAray1.Name = "CmdAray1"
        CmdAray1.Size = New System.Drawing.Size(61, 24)
        CmdAray1.TabIndex = 16837
        CmdAray1.TabStop = False
        CmdAray1.Text = "Button1"
        CmdAray1.UseVisualStyleBackColor = True
        CmdAray1.Visible = False
        '
        'CmdAray0
        '
        CmdAray0.Location = New System.Drawing.Point(211, 376)
        CmdAray0.Margin = New System.Windows.Forms.Padding(0)
        CmdAray0.Name = "CmdAray0"
        CmdAray0.Size = New System.Drawing.Size(61, 24)
        CmdAray0.TabIndex = 16836
        CmdAray0.TabStop = False
        CmdAray0.Text = "CmdAray0"
        CmdAray0.UseVisualStyleBackColor = True
        CmdAray0.Visible = False
        '
        'CmdEsc
        '
        CmdEsc.Location = New System.Drawing.Point(393, 318)
        CmdEsc.Margin = New System.Windows.Forms.Padding(0)
        CmdEsc.Name = "CmdEsc"
        CmdEsc.Size = New System.Drawing.Size(54, 25)
        CmdEsc.TabIndex = 16835
        CmdEsc.Text = "CmdEsc"
        CmdEsc.UseVisualStyleBackColor = True
        CmdEsc.Visible = False
        '
        'FrameRmk
        '
        FrameRmk.Controls.Add(OptRmk1)
        FrameRmk.Controls.Add(OptRmk0)
        FrameRmk.Location = New System.Drawing.Point(336, 620)
        FrameRmk.Margin = New System.Windows.Forms.Padding(0)
        FrameRmk.Name = "FrameRmk"
        FrameRmk.Padding = New System.Windows.Forms.Padding(0)
        FrameRmk.Size = New System.Drawing.Size(90, 54)
        FrameRmk.TabIndex = 16834
        FrameRmk.TabStop = False
        FrameRmk.Text = "FrameRmk"
        FrameRmk.Visible = False
        '
        'OptRmk1
        '
        OptRmk1.AutoSize = True
        OptRmk1.Location = New System.Drawing.Point(-4, 33)
        OptRmk1.Margin = New System.Windows.Forms.Padding(0)
        OptRmk1.Name = "OptRmk1"
        OptRmk1.Size = New System.Drawing.Size(95, 16)
        OptRmk1.TabIndex = 1
        OptRmk1.TabStop = True
        OptRmk1.Text = "RadioButton1"
        OptRmk1.UseVisualStyleBackColor = True
        OptRmk1.Visible = False
        '
        'OptRmk0
        '
        OptRmk0.AutoSize = True
        OptRmk0.Location = New System.Drawing.Point(14, 15)
        OptRmk0.Margin = New System.Windows.Forms.Padding(0)
        OptRmk0.Name = "OptRmk0"
        OptRmk0.Size = New System.Drawing.Size(65, 16)
        OptRmk0.TabIndex = 0
        OptRmk0.TabStop = True
        OptRmk0.Text = "OptRmk0"
        OptRmk0.UseVisualStyleBackColor = True
        OptRmk0.Visible = False
        '
        'Text8110
        '
        Text8110.Location = New System.Drawing.Point(616, 621)
        Text8110.Margin = New System.Windows.Forms.Padding(0)
        Text8110.Name = "Text8110"
        Text8110.Size = New System.Drawing.Size(58, 22)
        Text8110.TabIndex = 16833
        Text8110.Text = "TextBox1"
        Text8110.Visible = False
        '
        'Text8109
        '
        Text8109.Location = New System.Drawing.Point(608, 613)
        Text8109.Margin = New System.Windows.Forms.Padding(0)
        Text8109.Name = "Text8109"
        Text8109.Size = New System.Drawing.Size(58, 22)
        Text8109.TabIndex = 16832
        Text8109.Text = "TextBox1"
        Text8109.Visible = False
        '
        'Text8108
        '
        Text8108.Location = New System.Drawing.Point(600, 605)
        Text8108.Margin = New System.Windows.Forms.Padding(0)
        Text8108.Name = "Text8108"
        Text8108.Size = New System.Drawing.Size(58, 22)
        Text8108.TabIndex = 16831
        Text8108.Text = "TextBox1"
        Text8108.Visible = False
        '
        'Text8107
        '
        Text8107.Location = New System.Drawing.Point(592, 597)
        Text8107.Margin = New System.Windows.Forms.Padding(0)
        Text8107.Name = "Text8107"
        Text8107.Size = New System.Drawing.Size(58, 22)
        Text8107.TabIndex = 16830
        Text8107.Text = "TextBox1"
        Text8107.Visible = False
        '
        'Text106
        '
        Text106.Location = New System.Drawing.Point(584, 589)
        Text106.Margin = New System.Windows.Forms.Padding(0)
        Text106.Name = "Text106"
        Text106.Size = New System.Drawing.Size(58, 22)
        Text106.TabIndex = 16829
        Text106.Text = "TextBox1"
        Text106.Visible = False
        '
        'Text105
        '
        Text105.Location = New System.Drawing.Point(576, 581)
        Text105.Margin = New System.Windows.Forms.Padding(0)
        Text105.Name = "Text105"
        Text105.Size = New System.Drawing.Size(58, 22)
        Text105.TabIndex = 16828
        Text105.Text = "TextBox1"
        Text105.Visible = False
        '
        'Text8104
        '
        Text8104.Location = New System.Drawing.Point(568, 573)
        Text8104.Margin = New System.Windows.Forms.Padding(0)
        Text8104.Name = "Text8104"
        Text8104.Size = New System.Drawing.Size(58, 22)
        Text8104.TabIndex = 16827
        Text8104.Text = "TextBox1"
        Text8104.Visible = False
        '
        'Text8103
        '
        Text8103.Location = New System.Drawing.Point(560, 565)
        Text8103.Margin = New System.Windows.Forms.Padding(0)
        Text8103.Name = "Text8103"
        Text8103.Size = New System.Drawing.Size(58, 22)
        Text8103.TabIndex = 16826
        Text8103.Text = "TextBox1"
        Text8103.Visible = False
        '
        'Text8102
        '
        Text8102.Location = New System.Drawing.Point(552, 557)
        Text8102.Margin = New System.Windows.Forms.Padding(0)
        Text8102.Name = "Text8102"
        Text8102.Size = New System.Drawing.Size(58, 22)
        Text8102.TabIndex = 16825
        Text8102.Text = "TextBox1"
        Text8102.Visible = False
        '
        'Text8100
        '
        Text8100.Location = New System.Drawing.Point(536, 541)
        Text8100.Margin = New System.Windows.Forms.Padding(0)
        Text8100.Name = "Text8100"
        Text8100.Size = New System.Drawing.Size(58, 22)
        Text8100.TabIndex = 16823
        Text8100.Text = "TextBox1"
        Text8100.Visible = False
        '
        'Text899
        '
        Text899.Location = New System.Drawing.Point(528, 533)
        Text899.Margin = New System.Windows.Forms.Padding(0)
        Text899.Name = "Text899"
        Text899.Size = New System.Drawing.Size(58, 22)
        Text899.TabIndex = 16822
        Text899.Text = "TextBox1"
        Text899.Visible = False
        '
        'Text897
        '
        Text897.Location = New System.Drawing.Point(512, 517)
        Text897.Margin = New System.Windows.Forms.Padding(0)
        Text897.Name = "Text897"
        Text897.Size = New System.Drawing.Size(58, 22)
        Text897.TabIndex = 16820
        Text897.Text = "TextBox1"
        Text897.Visible = False
        '
        'Text896
        '
        Text896.Location = New System.Drawing.Point(504, 509)
        Text896.Margin = New System.Windows.Forms.Padding(0)
        Text896.Name = "Text896"
        Text896.Size = New System.Drawing.Size(58, 22)
        Text896.TabIndex = 16819
        Text896.Text = "TextBox1"
        Text896.Visible = False
        '
        'Text8101
        '
        Text8101.Location = New System.Drawing.Point(544, 549)
        Text8101.Margin = New System.Windows.Forms.Padding(0)
        Text8101.Name = "Text8101"
        Text8101.Size = New System.Drawing.Size(58, 22)
        Text8101.TabIndex = 16824
        Text8101.Text = "TextBox1"
        Text8101.Visible = False
        '
        'Text898
        '
        Text898.Location = New System.Drawing.Point(520, 525)
        Text898.Margin = New System.Windows.Forms.Padding(0)
        Text898.Name = "Text898"
        Text898.Size = New System.Drawing.Size(58, 22)
        Text898.TabIndex = 16821
        Text898.Text = "TextBox1"
        Text898.Visible = False
        '
        'Text895
        '
        Text895.Location = New System.Drawing.Point(496, 501)
        Text895.Margin = New System.Windows.Forms.Padding(0)
        Text895.Name = "Text895"
        Text895.Size = New System.Drawing.Size(58, 22)
        Text895.TabIndex = 16818
        Text895.Text = "TextBox1"
        Text895.Visible = False
        '
        'Text894
        '
        Text894.Location = New System.Drawing.Point(488, 493)
        Text894.Margin = New System.Windows.Forms.Padding(0)
        Text894.Name = "Text894"
        Text894.Size = New System.Drawing.Size(58, 22)
        Text894.TabIndex = 16817
        Text894.Text = "TextBox1"
        Text894.Visible = False
        '
        'Text893
        '
        Text893.Location = New System.Drawing.Point(480, 485)
        Text893.Margin = New System.Windows.Forms.Padding(0)
        Text893.Name = "Text893"
        Text893.Size = New System.Drawing.Size(58, 22)
        Text893.TabIndex = 16816
        Text893.Text = "TextBox1"
        Text893.Visible = False
        '
        'Text892
        '
        Text892.Location = New System.Drawing.Point(472, 477)
        Text892.Margin = New System.Windows.Forms.Padding(0)
        Text892.Name = "Text892"
        Text892.Size = New System.Drawing.Size(58, 22)
        Text892.TabIndex = 16815
        Text892.Text = "TextBox1"
        Text892.Visible = False
        '
        'Text891
        '
        Text891.Location = New System.Drawing.Point(464, 469)
        Text891.Margin = New System.Windows.Forms.Padding(0)
        Text891.Name = "Text891"
        Text891.Size = New System.Drawing.Size(58, 22)
        Text891.TabIndex = 16814
        Text891.Text = "TextBox1"
        Text891.Visible = False
        '
        'Text890
        '
        Text890.Location = New System.Drawing.Point(456, 461)
        Text890.Margin = New System.Windows.Forms.Padding(0)
        Text890.Name = "Text890"
        Text890.Size = New System.Drawing.Size(58, 22)
        Text890.TabIndex = 16813
        Text890.Text = "TextBox1"
        Text890.Visible = False
        '
        'Text889
        '
        Text889.Location = New System.Drawing.Point(448, 453)
        Text889.Margin = New System.Windows.Forms.Padding(0)
        Text889.Name = "Text889"
        Text889.Size = New System.Drawing.Size(58, 22)
        Text889.TabIndex = 16812
        Text889.Text = "TextBox1"
        Text889.Visible = False
        '
        'Text887
        '
        Text887.Location = New System.Drawing.Point(432, 437)
        Text887.Margin = New System.Windows.Forms.Padding(0)
        Text887.Name = "Text887"
        Text887.Size = New System.Drawing.Size(58, 22)
        Text887.TabIndex = 16810
        Text887.Text = "TextBox1"
        Text887.Visible = False
        '
        'Text886
        '
        Text886.Location = New System.Drawing.Point(424, 429)
        Text886.Margin = New System.Windows.Forms.Padding(0)
        Text886.Name = "Text886"
        Text886.Size = New System.Drawing.Size(58, 22)
        Text886.TabIndex = 16809
        Text886.Text = "TextBox1"
        Text886.Visible = False
        '
        'Text884
        '
        Text884.Location = New System.Drawing.Point(416, 421)
        Text884.Margin = New System.Windows.Forms.Padding(0)
        Text884.Name = "Text884"
        Text884.Size = New System.Drawing.Size(58, 22)
        Text884.TabIndex = 16808
        Text884.Text = "TextBox1"
        Text884.Visible = False
        '
        'Text885
        '
        Text885.Location = New System.Drawing.Point(408, 413)
        Text885.Margin = New System.Windows.Forms.Padding(0)
        Text885.Name = "Text885"
        Text885.Size = New System.Drawing.Size(58, 22)
        Text885.TabIndex = 16807
        Text885.Text = "TextBox1"
        Text885.Visible = False
        '
        'Text883
        '
        Text883.Location = New System.Drawing.Point(400, 405)
        Text883.Margin = New System.Windows.Forms.Padding(0)
        Text883.Name = "Text883"
        Text883.Size = New System.Drawing.Size(58, 22)
        Text883.TabIndex = 16806
        Text883.Text = "TextBox1"
        Text883.Visible = False
        '
        'Text888
        '
        Text888.Location = New System.Drawing.Point(440, 445)
        Text888.Margin = New System.Windows.Forms.Padding(0)
        Text888.Name = "Text888"
        Text888.Size = New System.Drawing.Size(58, 22)
        Text888.TabIndex = 16811
        Text888.Text = "TextBox1"
        Text888.Visible = False
        '
        'Text882
        '
        Text882.Location = New System.Drawing.Point(392, 397)
        Text882.Margin = New System.Windows.Forms.Padding(0)
        Text882.Name = "Text882"
        Text882.Size = New System.Drawing.Size(58, 22)
        Text882.TabIndex = 16805
        Text882.Text = "TextBox1"
        Text882.Visible = False
        '
        'Text881
        '
        Text881.Location = New System.Drawing.Point(384, 389)
        Text881.Margin = New System.Windows.Forms.Padding(0)
        Text881.Name = "Text881"
        Text881.Size = New System.Drawing.Size(58, 22)
        Text881.TabIndex = 16804
        Text881.Text = "TextBox1"
        Text881.Visible = False
        '
        'Text880
        '
        Text880.Location = New System.Drawing.Point(376, 381)
        Text880.Margin = New System.Windows.Forms.Padding(0)
        Text880.Name = "Text880"
        Text880.Size = New System.Drawing.Size(58, 22)
        Text880.TabIndex = 16803
        Text880.Text = "TextBox1"
        Text880.Visible = False
        '
        'Text879
        '
        Text879.Location = New System.Drawing.Point(368, 373)
        Text879.Margin = New System.Windows.Forms.Padding(0)
        Text879.Name = "Text879"
        Text879.Size = New System.Drawing.Size(58, 22)
        Text879.TabIndex = 16802
        Text879.Text = "TextBox1"
        Text879.Visible = False
        '
        'Text878
        '
        Text878.Location = New System.Drawing.Point(360, 365)
        Text878.Margin = New System.Windows.Forms.Padding(0)
        Text878.Name = "Text878"
        Text878.Size = New System.Drawing.Size(58, 22)
        Text878.TabIndex = 16801
        Text878.Text = "TextBox1"
        Text878.Visible = False
        '
        'Text877
        '
        Text877.Location = New System.Drawing.Point(352, 357)
        Text877.Margin = New System.Windows.Forms.Padding(0)
        Text877.Name = "Text877"
        Text877.Size = New System.Drawing.Size(58, 22)
        Text877.TabIndex = 16800
        Text877.Text = "TextBox1"
        Text877.Visible = False
        '
        'Text876
        '
        Text876.Location = New System.Drawing.Point(344, 349)
        Text876.Margin = New System.Windows.Forms.Padding(0)
        Text876.Name = "Text876"
        Text876.Size = New System.Drawing.Size(58, 22)
        Text876.TabIndex = 16799
        Text876.Text = "TextBox1"
        Text876.Visible = False
        '
        'Text875
        '
        Text875.Location = New System.Drawing.Point(336, 341)
        Text875.Margin = New System.Windows.Forms.Padding(0)
        Text875.Name = "Text875"
        Text875.Size = New System.Drawing.Size(58, 22)
        Text875.TabIndex = 16798
        Text875.Text = "TextBox1"
        Text875.Visible = False
        '
        'Text874
        '
        Text874.Location = New System.Drawing.Point(328, 333)
        Text874.Margin = New System.Windows.Forms.Padding(0)
        Text874.Name = "Text874"
        Text874.Size = New System.Drawing.Size(58, 22)
        Text874.TabIndex = 16797
        Text874.Text = "TextBox1"
        Text874.Visible = False
        '
        'Text873
        '
        Text873.Location = New System.Drawing.Point(320, 325)
        Text873.Margin = New System.Windows.Forms.Padding(0)
        Text873.Name = "Text873"
        Text873.Size = New System.Drawing.Size(58, 22)
        Text873.TabIndex = 16796
        Text873.Text = "TextBox1"
        Text873.Visible = False
        '
        'Text872
        '
        Text872.Location = New System.Drawing.Point(312, 317)
        Text872.Margin = New System.Windows.Forms.Padding(0)
        Text872.Name = "Text872"
        Text872.Size = New System.Drawing.Size(58, 22)
        Text872.TabIndex = 16795
        Text872.Text = "TextBox1"
        Text872.Visible = False
        '
        'Text871
        '
        Text871.Location = New System.Drawing.Point(304, 309)
        Text871.Margin = New System.Windows.Forms.Padding(0)
        Text871.Name = "Text871"
        Text871.Size = New System.Drawing.Size(58, 22)
        Text871.TabIndex = 16794
        Text871.Text = "TextBox1"
        Text871.Visible = False
        '
        'Text870
        '
        Text870.Location = New System.Drawing.Point(296, 301)
        Text870.Margin = New System.Windows.Forms.Padding(0)
        Text870.Name = "Text870"
        Text870.Size = New System.Drawing.Size(58, 22)
        Text870.TabIndex = 16793
        Text870.Text = "TextBox1"
        Text870.Visible = False
        '
        'Text869
        '
        Text869.Location = New System.Drawing.Point(288, 293)
        Text869.Margin = New System.Windows.Forms.Padding(0)
        Text869.Name = "Text869"
        Text869.Size = New System.Drawing.Size(58, 22)
        Text869.TabIndex = 16792
        Text869.Text = "TextBox1"
        Text869.Visible = False
        '
        'Text868
        '
        Text868.Location = New System.Drawing.Point(280, 285)
        Text868.Margin = New System.Windows.Forms.Padding(0)
        Text868.Name = "Text868"
        Text868.Size = New System.Drawing.Size(58, 22)
        Text868.TabIndex = 16791
        Text868.Text = "TextBox1"
        Text868.Visible = False
        '
        'Text867
        '
        Text867.Location = New System.Drawing.Point(272, 277)
        Text867.Margin = New System.Windows.Forms.Padding(0)
        Text867.Name = "Text867"
        Text867.Size = New System.Drawing.Size(58, 22)
        Text867.TabIndex = 16790
        Text867.Text = "TextBox1"
        Text867.Visible = False
        '
        'Text866
        '
        Text866.Location = New System.Drawing.Point(264, 269)
        Text866.Margin = New System.Windows.Forms.Padding(0)
        Text866.Name = "Text866"
        Text866.Size = New System.Drawing.Size(58, 22)
        Text866.TabIndex = 16789
        Text866.Text = "TextBox1"
        Text866.Visible = False
        '
        'Text865
        '
        Text865.Location = New System.Drawing.Point(256, 261)
        Text865.Margin = New System.Windows.Forms.Padding(0)
        Text865.Name = "Text865"
        Text865.Size = New System.Drawing.Size(58, 22)
        Text865.TabIndex = 16788
        Text865.Text = "TextBox1"
        Text865.Visible = False
        '
        'Text864
        '
        Text864.Location = New System.Drawing.Point(248, 253)
        Text864.Margin = New System.Windows.Forms.Padding(0)
        Text864.Name = "Text864"
        Text864.Size = New System.Drawing.Size(58, 22)
        Text864.TabIndex = 16787
        Text864.Text = "TextBox1"
        Text864.Visible = False
        '
        'Text863
        '
        Text863.Location = New System.Drawing.Point(240, 245)
        Text863.Margin = New System.Windows.Forms.Padding(0)
        Text863.Name = "Text863"
        Text863.Size = New System.Drawing.Size(58, 22)
        Text863.TabIndex = 16786
        Text863.Text = "TextBox1"
        Text863.Visible = False
        '
        'Text862
        '
        Text862.Location = New System.Drawing.Point(232, 237)
        Text862.Margin = New System.Windows.Forms.Padding(0)
        Text862.Name = "Text862"
        Text862.Size = New System.Drawing.Size(58, 22)
        Text862.TabIndex = 16785
        Text862.Text = "TextBox1"
        Text862.Visible = False
        '
        'Text861
        '
        Text861.Location = New System.Drawing.Point(224, 229)
        Text861.Margin = New System.Windows.Forms.Padding(0)
        Text861.Name = "Text861"
        Text861.Size = New System.Drawing.Size(58, 22)
        Text861.TabIndex = 16784
        Text861.Text = "TextBox1"
        Text861.Visible = False
        '
        'Text859
        '
        Text859.Location = New System.Drawing.Point(208, 213)
        Text859.Margin = New System.Windows.Forms.Padding(0)
        Text859.Name = "Text859"
        Text859.Size = New System.Drawing.Size(58, 22)
        Text859.TabIndex = 16782
        Text859.Text = "TextBox1"
        Text859.Visible = False
        '
        'Text860
        '
        Text860.Location = New System.Drawing.Point(216, 221)
        Text860.Margin = New System.Windows.Forms.Padding(0)
        Text860.Name = "Text860"
        Text860.Size = New System.Drawing.Size(58, 22)
        Text860.TabIndex = 16783
        Text860.Text = "TextBox1"
        Text860.Visible = False
        '
        'Text858
        '
        Text858.Location = New System.Drawing.Point(200, 205)
        Text858.Margin = New System.Windows.Forms.Padding(0)
        Text858.Name = "Text858"
        Text858.Size = New System.Drawing.Size(58, 22)
        Text858.TabIndex = 16781
        Text858.Text = "TextBox1"
        Text858.Visible = False
        '
        'Text857
        '
        Text857.Location = New System.Drawing.Point(192, 197)
        Text857.Margin = New System.Windows.Forms.Padding(0)
        Text857.Name = "Text857"
        Text857.Size = New System.Drawing.Size(58, 22)
        Text857.TabIndex = 16780
        Text857.Text = "TextBox1"
        Text857.Visible = False
        '
        'Text856
        '
        Text856.Location = New System.Drawing.Point(184, 189)
        Text856.Margin = New System.Windows.Forms.Padding(0)
        Text856.Name = "Text856"
        Text856.Size = New System.Drawing.Size(58, 22)
        Text856.TabIndex = 16779
        Text856.Text = "TextBox1"
        Text856.Visible = False
        '
        'Text855
        '
        Text855.Location = New System.Drawing.Point(176, 181)
        Text855.Margin = New System.Windows.Forms.Padding(0)
        Text855.Name = "Text855"
        Text855.Size = New System.Drawing.Size(58, 22)
        Text855.TabIndex = 16778
        Text855.Text = "TextBox1"
        Text855.Visible = False
        '
        'Text854
        '
        Text854.Location = New System.Drawing.Point(168, 173)
        Text854.Margin = New System.Windows.Forms.Padding(0)
        Text854.Name = "Text854"
        Text854.Size = New System.Drawing.Size(58, 22)
        Text854.TabIndex = 16777
        Text854.Text = "TextBox1"
        Text854.Visible = False
        '
        'Text853
        '
        Text853.Location = New System.Drawing.Point(160, 165)
        Text853.Margin = New System.Windows.Forms.Padding(0)
        Text853.Name = "Text853"
        Text853.Size = New System.Drawing.Size(58, 22)
        Text853.TabIndex = 16776
        Text853.Text = "TextBox1"
        Text853.Visible = False
        '
        'Text852
        '
        Text852.Location = New System.Drawing.Point(152, 157)
        Text852.Margin = New System.Windows.Forms.Padding(0)
        Text852.Name = "Text852"
        Text852.Size = New System.Drawing.Size(58, 22)
        Text852.TabIndex = 16775
        Text852.Text = "TextBox1"
        Text852.Visible = False
        '
        'Text851
        '
        Text851.Location = New System.Drawing.Point(144, 149)
        Text851.Margin = New System.Windows.Forms.Padding(0)
        Text851.Name = "Text851"
        Text851.Size = New System.Drawing.Size(58, 22)
        Text851.TabIndex = 16774
        Text851.Text = "TextBox1"
        Text851.Visible = False
        '
        'Text850
        '
        Text850.Location = New System.Drawing.Point(136, 141)
        Text850.Margin = New System.Windows.Forms.Padding(0)
        Text850.Name = "Text850"
        Text850.Size = New System.Drawing.Size(58, 22)
        Text850.TabIndex = 16773
        Text850.Text = "TextBox1"
        Text850.Visible = False
        '
        'Text849
        '
        Text849.Location = New System.Drawing.Point(128, 133)
        Text849.Margin = New System.Windows.Forms.Padding(0)
        Text849.Name = "Text849"
        Text849.Size = New System.Drawing.Size(58, 22)
        Text849.TabIndex = 16772
        Text849.Text = "TextBox1"
        Text849.Visible = False
        '
        'Text848
        '
        Text848.Location = New System.Drawing.Point(120, 125)
        Text848.Margin = New System.Windows.Forms.Padding(0)
        Text848.Name = "Text848"
        Text848.Size = New System.Drawing.Size(58, 22)
        Text848.TabIndex = 16771
        Text848.Text = "TextBox1"
        Text848.Visible = False
        '
        'Text847
        '
        Text847.Location = New System.Drawing.Point(112, 117)
        Text847.Margin = New System.Windows.Forms.Padding(0)
        Text847.Name = "Text847"
        Text847.Size = New System.Drawing.Size(58, 22)
        Text847.TabIndex = 16770
        Text847.Text = "TextBox1"
        Text847.Visible = False
        '
        'Text846
        '
        Text846.Location = New System.Drawing.Point(104, 109)
        Text846.Margin = New System.Windows.Forms.Padding(0)
        Text846.Name = "Text846"
        Text846.Size = New System.Drawing.Size(58, 22)
        Text846.TabIndex = 16769
        Text846.Text = "TextBox1"
        Text846.Visible = False
        '
        'Text845
        '
        Text845.Location = New System.Drawing.Point(96, 101)
        Text845.Margin = New System.Windows.Forms.Padding(0)
        Text845.Name = "Text845"
        Text845.Size = New System.Drawing.Size(58, 22)
        Text845.TabIndex = 16768
        Text845.Text = "TextBox1"
        Text845.Visible = False
        '
        'Text844
        '
        Text844.Location = New System.Drawing.Point(88, 93)
        Text844.Margin = New System.Windows.Forms.Padding(0)
        Text844.Name = "Text844"
        Text844.Size = New System.Drawing.Size(58, 22)
        Text844.TabIndex = 16767
        Text844.Text = "TextBox1"
        Text844.Visible = False
        '
        'Text843
        '
        Text843.Location = New System.Drawing.Point(80, 85)
        Text843.Margin = New System.Windows.Forms.Padding(0)
        Text843.Name = "Text843"
        Text843.Size = New System.Drawing.Size(58, 22)
        Text843.TabIndex = 16766
        Text843.Text = "TextBox1"
        Text843.Visible = False
        '
        'Text842
        '
        Text842.Location = New System.Drawing.Point(72, 77)
        Text842.Margin = New System.Windows.Forms.Padding(0)
        Text842.Name = "Text842"
        Text842.Size = New System.Drawing.Size(58, 22)
        Text842.TabIndex = 16765
        Text842.Text = "TextBox1"
        Text842.Visible = False
        '
        'Text841
        '
        Text841.Location = New System.Drawing.Point(64, 69)
        Text841.Margin = New System.Windows.Forms.Padding(0)
        Text841.Name = "Text841"
        Text841.Size = New System.Drawing.Size(58, 22)
        Text841.TabIndex = 16764
        Text841.Text = "TextBox1"
        Text841.Visible = False
        '
        'Text840
        '
        Text840.Location = New System.Drawing.Point(56, 61)
        Text840.Margin = New System.Windows.Forms.Padding(0)
        Text840.Name = "Text840"
        Text840.Size = New System.Drawing.Size(58, 22)
        Text840.TabIndex = 16763
        Text840.Text = "TextBox1"
        Text840.Visible = False
        '
        'Text839
        '
        Text839.Location = New System.Drawing.Point(48, 53)
        Text839.Margin = New System.Windows.Forms.Padding(0)
        Text839.Name = "Text839"
        Text839.Size = New System.Drawing.Size(58, 22)
        Text839.TabIndex = 16762
        Text839.Text = "TextBox1"
        Text839.Visible = False
        '
        'Text838
        '
        Text838.Location = New System.Drawing.Point(40, 45)
        Text838.Margin = New System.Windows.Forms.Padding(0)
        Text838.Name = "Text838"
        Text838.Size = New System.Drawing.Size(58, 22)
        Text838.TabIndex = 16761
        Text838.Text = "TextBox1"
        Text838.Visible = False
        '
        'Text837
        '
        Text837.Location = New System.Drawing.Point(32, 37)
        Text837.Margin = New System.Windows.Forms.Padding(0)
        Text837.Name = "Text837"
        Text837.Size = New System.Drawing.Size(58, 22)
        Text837.TabIndex = 16760
        Text837.Text = "TextBox1"
        Text837.Visible = False
        '
        'Text833
        '
        Text833.Location = New System.Drawing.Point(0, 5)
        Text833.Margin = New System.Windows.Forms.Padding(0)
        Text833.Name = "Text833"
        Text833.Size = New System.Drawing.Size(58, 22)
        Text833.TabIndex = 16756
        Text833.Text = "TextBox1"
        Text833.Visible = False
        '
        'Text836
        '
        Text836.Location = New System.Drawing.Point(24, 29)
        Text836.Margin = New System.Windows.Forms.Padding(0)
        Text836.Name = "Text836"
        Text836.Size = New System.Drawing.Size(58, 22)
        Text836.TabIndex = 16759
        Text836.Text = "TextBox1"
        Text836.Visible = False
        '
        'Text835
        '
        Text835.Location = New System.Drawing.Point(16, 21)
        Text835.Margin = New System.Windows.Forms.Padding(0)
        Text835.Name = "Text835"
        Text835.Size = New System.Drawing.Size(58, 22)
        Text835.TabIndex = 16758
        Text835.Text = "TextBox1"
        Text835.Visible = False
        '
        'Text834
        '
        Text834.Location = New System.Drawing.Point(8, 13)
        Text834.Margin = New System.Windows.Forms.Padding(0)
        Text834.Name = "Text834"
        Text834.Size = New System.Drawing.Size(58, 22)
        Text834.TabIndex = 16757
        Text834.Text = "TextBox1"
        Text834.Visible = False
        '
        'Text832
        '
        Text832.Location = New System.Drawing.Point(-8, -3)
        Text832.Margin = New System.Windows.Forms.Padding(0)
        Text832.Name = "Text832"
        Text832.Size = New System.Drawing.Size(58, 22)
        Text832.TabIndex = 16755
        Text832.Text = "TextBox1"
        Text832.Visible = False
        '
        'Text831
        '
        Text831.Location = New System.Drawing.Point(713, 720)
        Text831.Margin = New System.Windows.Forms.Padding(0)
        Text831.Name = "Text831"
        Text831.Size = New System.Drawing.Size(58, 22)
        Text831.TabIndex = 16754
        Text831.Text = "TextBox1"
        Text831.Visible = False
        '
        'Text830
        '
        Text830.Location = New System.Drawing.Point(705, 712)
        Text830.Margin = New System.Windows.Forms.Padding(0)
        Text830.Name = "Text830"
        Text830.Size = New System.Drawing.Size(58, 22)
        Text830.TabIndex = 16753
        Text830.Text = "TextBox1"
        Text830.Visible = False
        '
        'Text829
        '
        Text829.Location = New System.Drawing.Point(697, 704)
        Text829.Margin = New System.Windows.Forms.Padding(0)
        Text829.Name = "Text829"
        Text829.Size = New System.Drawing.Size(58, 22)
        Text829.TabIndex = 16752
        Text829.Text = "TextBox1"
        Text829.Visible = False
        '
        'Text828
        '
        Text828.Location = New System.Drawing.Point(689, 696)
        Text828.Margin = New System.Windows.Forms.Padding(0)
        Text828.Name = "Text828"
        Text828.Size = New System.Drawing.Size(58, 22)
        Text828.TabIndex = 16751
        Text828.Text = "TextBox1"
        Text828.Visible = False
        '
        'Text827
        '
        Text827.Location = New System.Drawing.Point(681, 688)
        Text827.Margin = New System.Windows.Forms.Padding(0)
        Text827.Name = "Text827"
        Text827.Size = New System.Drawing.Size(58, 22)
        Text827.TabIndex = 16750
        Text827.Text = "TextBox1"
        Text827.Visible = False
        '
        'Text826
        '
        Text826.Location = New System.Drawing.Point(673, 680)
        Text826.Margin = New System.Windows.Forms.Padding(0)
        Text826.Name = "Text826"
        Text826.Size = New System.Drawing.Size(58, 22)
        Text826.TabIndex = 16749
        Text826.Text = "TextBox1"
        Text826.Visible = False
        '
        'Text825
        '
        Text825.Location = New System.Drawing.Point(665, 672)
        Text825.Margin = New System.Windows.Forms.Padding(0)
        Text825.Name = "Text825"
        Text825.Size = New System.Drawing.Size(58, 22)
        Text825.TabIndex = 16748
        Text825.Text = "TextBox1"
        Text825.Visible = False
        '
        'Text824
        '
        Text824.Location = New System.Drawing.Point(657, 664)
        Text824.Margin = New System.Windows.Forms.Padding(0)
        Text824.Name = "Text824"
        Text824.Size = New System.Drawing.Size(58, 22)
        Text824.TabIndex = 16747
        Text824.Text = "TextBox1"
        Text824.Visible = False
        '
        'Text823
        '
        Text823.Location = New System.Drawing.Point(649, 656)
        Text823.Margin = New System.Windows.Forms.Padding(0)
        Text823.Name = "Text823"
        Text823.Size = New System.Drawing.Size(58, 22)
        Text823.TabIndex = 16746
        Text823.Text = "TextBox1"
        Text823.Visible = False
        '
        'Text822
        '
        Text822.Location = New System.Drawing.Point(641, 648)
        Text822.Margin = New System.Windows.Forms.Padding(0)
        Text822.Name = "Text822"
        Text822.Size = New System.Drawing.Size(58, 22)
        Text822.TabIndex = 16745
        Text822.Text = "TextBox1"
        Text822.Visible = False
        '
        'CmdSameNo1
        '
        CmdSameNo1.Location = New System.Drawing.Point(344, 352)
        CmdSameNo1.Name = "CmdSameNo1"
        CmdSameNo1.Size = New System.Drawing.Size(61, 23)
        CmdSameNo1.TabIndex = 16744
        CmdSameNo1.Text = "Button1"
        CmdSameNo1.UseVisualStyleBackColor = True
        CmdSameNo1.Visible = False
        '
        'CmdSameNo0
        '
        CmdSameNo0.Location = New System.Drawing.Point(381, 295)
        CmdSameNo0.Name = "CmdSameNo0"
        CmdSameNo0.Size = New System.Drawing.Size(61, 23)
        CmdSameNo0.TabIndex = 16743
        CmdSameNo0.Text = "CmdSameNo0"
        CmdSameNo0.UseVisualStyleBackColor = True
        CmdSameNo0.Visible = False
        '
        'FramDes
        '
        FramDes.Controls.Add(OptDes3)
        FramDes.Controls.Add(OptDes2)
        FramDes.Controls.Add(OptDes1)
        FramDes.Controls.Add(OptDes0)
        FramDes.Location = New System.Drawing.Point(3, 191)
        FramDes.Margin = New System.Windows.Forms.Padding(0)
        FramDes.Name = "FramDes"
        FramDes.Padding = New System.Windows.Forms.Padding(0)
        FramDes.Size = New System.Drawing.Size(91, 50)
        FramDes.TabIndex = 15871
        FramDes.TabStop = False
        FramDes.Text = "FramDes"
        FramDes.Visible = False
        '
        'OptDes3
        '
        OptDes3.AutoSize = True
        OptDes3.Location = New System.Drawing.Point(-3, 27)
        OptDes3.Margin = New System.Windows.Forms.Padding(0)
        OptDes3.Name = "OptDes3"
        OptDes3.Size = New System.Drawing.Size(95, 16)
        OptDes3.TabIndex = 3
        OptDes3.TabStop = True
        OptDes3.Text = "RadioButton1"
        OptDes3.UseVisualStyleBackColor = True
        OptDes3.Visible = False
        '
        'OptDes2
        '
        OptDes2.AutoSize = True
        OptDes2.Location = New System.Drawing.Point(-1, 28)
        OptDes2.Margin = New System.Windows.Forms.Padding(0)
        OptDes2.Name = "OptDes2"
        OptDes2.Size = New System.Drawing.Size(95, 16)
        OptDes2.TabIndex = 2
        OptDes2.TabStop = True
        OptDes2.Text = "RadioButton1"
        OptDes2.UseVisualStyleBackColor = True
        OptDes2.Visible = False
        '
        'OptDes1
        '
        OptDes1.AutoSize = True
        OptDes1.Location = New System.Drawing.Point(-1, 28)
        OptDes1.Margin = New System.Windows.Forms.Padding(0)
        OptDes1.Name = "OptDes1"
        OptDes1.Size = New System.Drawing.Size(95, 16)
        OptDes1.TabIndex = 1
        OptDes1.TabStop = True
        OptDes1.Text = "RadioButton1"
        OptDes1.UseVisualStyleBackColor = True
        OptDes1.Visible = False
        '
        'OptDes0
        '
        OptDes0.AutoSize = True
        OptDes0.Location = New System.Drawing.Point(21, 12)
        OptDes0.Margin = New System.Windows.Forms.Padding(0)
        OptDes0.Name = "OptDes0"
        OptDes0.Size = New System.Drawing.Size(65, 16)
        OptDes0.TabIndex = 0
        OptDes0.TabStop = True
        OptDes0.Text = "OptDes0"
        OptDes0.UseVisualStyleBackColor = True
        OptDes0.Visible = False
        '
        'Cmd23
        '
        Cmd23.Location = New System.Drawing.Point(357, 363)
        Cmd23.Margin = New System.Windows.Forms.Padding(0)
        Cmd23.Name = "Cmd23"
        Cmd23.Size = New System.Drawing.Size(51, 20)
        Cmd23.TabIndex = 16690
        Cmd23.Text = "Button1"
        Cmd23.UseVisualStyleBackColor = True
        Cmd23.Visible = False
        '
        'Cmd22
        '
        Cmd22.Location = New System.Drawing.Point(349, 355)
        Cmd22.Margin = New System.Windows.Forms.Padding(0)
        Cmd22.Name = "Cmd22"
        Cmd22.Size = New System.Drawing.Size(51, 20)
        Cmd22.TabIndex = 16689
        Cmd22.Text = "Button1"
        Cmd22.UseVisualStyleBackColor = True
        Cmd22.Visible = False
        '
        'Cmd21
        '
        Cmd21.Location = New System.Drawing.Point(341, 347)
        Cmd21.Margin = New System.Windows.Forms.Padding(0)
        Cmd21.Name = "Cmd21"
        Cmd21.Size = New System.Drawing.Size(51, 20)
        Cmd21.TabIndex = 16688
        Cmd21.Text = "Button1"
        Cmd21.UseVisualStyleBackColor = True
        Cmd21.Visible = False
        '
        'Cmd20
        '
        Cmd20.Location = New System.Drawing.Point(447, 118)
        Cmd20.Margin = New System.Windows.Forms.Padding(0)
        Cmd20.Name = "Cmd20"
        Cmd20.Size = New System.Drawing.Size(51, 20)
        Cmd20.TabIndex = 16687
        Cmd20.Text = "Cmd20"
        Cmd20.UseVisualStyleBackColor = True
        Cmd20.Visible = False
        '
        'CmdToWord
        '
        CmdToWord.Location = New System.Drawing.Point(149, 354)
        CmdToWord.Margin = New System.Windows.Forms.Padding(0)
        CmdToWord.Name = "CmdToWord"
        CmdToWord.Size = New System.Drawing.Size(68, 20)
        CmdToWord.TabIndex = 16686
        CmdToWord.Text = "CmdToWord"
        CmdToWord.UseVisualStyleBackColor = True
        CmdToWord.Visible = False
        '
        'FramPiCsRec
        '
        FramPiCsRec.Controls.Add(OptPSRec2)
        FramPiCsRec.Controls.Add(OptPSRec1)
        FramPiCsRec.Controls.Add(OptPSRec0)
        FramPiCsRec.Location = New System.Drawing.Point(634, 419)
        FramPiCsRec.Margin = New System.Windows.Forms.Padding(0)
        FramPiCsRec.Name = "FramPiCsRec"
        FramPiCsRec.Padding = New System.Windows.Forms.Padding(0)
        FramPiCsRec.Size = New System.Drawing.Size(93, 46)
        FramPiCsRec.TabIndex = 16685
        FramPiCsRec.TabStop = False
        FramPiCsRec.Text = "FramPiCsRec"
        FramPiCsRec.Visible = False
        '
        'OptPSRec2
        '
        OptPSRec2.AutoSize = True
        OptPSRec2.Location = New System.Drawing.Point(-1, 26)
        OptPSRec2.Margin = New System.Windows.Forms.Padding(0)
        OptPSRec2.Name = "OptPSRec2"
        OptPSRec2.Size = New System.Drawing.Size(95, 16)
        OptPSRec2.TabIndex = 2
        OptPSRec2.TabStop = True
        OptPSRec2.Text = "RadioButton1"
        OptPSRec2.UseVisualStyleBackColor = True
        '
        'OptPSRec1
        '
        OptPSRec1.AutoSize = True
        OptPSRec1.Location = New System.Drawing.Point(1, 28)
        OptPSRec1.Margin = New System.Windows.Forms.Padding(0)
        OptPSRec1.Name = "OptPSRec1"
        OptPSRec1.Size = New System.Drawing.Size(95, 16)
        OptPSRec1.TabIndex = 1
        OptPSRec1.TabStop = True
        OptPSRec1.Text = "RadioButton1"
        OptPSRec1.UseVisualStyleBackColor = True
        '
        'OptPSRec0
        '
        OptPSRec0.AutoSize = True
        OptPSRec0.Location = New System.Drawing.Point(8, 10)
        OptPSRec0.Margin = New System.Windows.Forms.Padding(0)
        OptPSRec0.Name = "OptPSRec0"
        OptPSRec0.Size = New System.Drawing.Size(77, 16)
        OptPSRec0.TabIndex = 0
        OptPSRec0.TabStop = True
        OptPSRec0.Text = "OptPSRec0"
        OptPSRec0.UseVisualStyleBackColor = True
        '
        'FramVer
        '
        FramVer.Controls.Add(OptVer1)
        FramVer.Controls.Add(OptVer0)
        FramVer.Location = New System.Drawing.Point(527, 421)
        FramVer.Margin = New System.Windows.Forms.Padding(0)
        FramVer.Name = "FramVer"
        FramVer.Padding = New System.Windows.Forms.Padding(0)
        FramVer.Size = New System.Drawing.Size(100, 39)
        FramVer.TabIndex = 16684
        FramVer.TabStop = False
        FramVer.Text = "FramVer"
        FramVer.Visible = False
        '
        'OptVer1
        '
        OptVer1.AutoSize = True
        OptVer1.Location = New System.Drawing.Point(1, 22)
        OptVer1.Margin = New System.Windows.Forms.Padding(0)
        OptVer1.Name = "OptVer1"
        OptVer1.Size = New System.Drawing.Size(95, 16)
        OptVer1.TabIndex = 1
        OptVer1.TabStop = True
        OptVer1.Text = "RadioButton1"
        OptVer1.UseVisualStyleBackColor = True
        OptVer1.Visible = False
        '
        'OptVer0
        '
        OptVer0.AutoSize = True
        OptVer0.Location = New System.Drawing.Point(34, 11)
        OptVer0.Margin = New System.Windows.Forms.Padding(0)
        OptVer0.Name = "OptVer0"
        OptVer0.Size = New System.Drawing.Size(65, 16)
        OptVer0.TabIndex = 0
        OptVer0.TabStop = True
        OptVer0.Text = "OptVer0"
        OptVer0.UseVisualStyleBackColor = True
        OptVer0.Visible = False
        '
        'Label477
        '
        Label477.AutoSize = True
        Label477.Location = New System.Drawing.Point(-16, -9)
        Label477.Margin = New System.Windows.Forms.Padding(0)
        Label477.Name = "Label477"
        Label477.Size = New System.Drawing.Size(41, 12)
        Label477.TabIndex = 16576
        Label477.Text = "Label1"
        Label477.Visible = False
        '
        'Label475
        '
        Label475.AutoSize = True
        Label475.Location = New System.Drawing.Point(-16, -9)
        Label475.Margin = New System.Windows.Forms.Padding(0)
        Label475.Name = "Label475"
        Label475.Size = New System.Drawing.Size(41, 12)
        Label475.TabIndex = 16574
        Label475.Text = "Label1"
        Label475.Visible = False
        '
        'Label474
        '
        Label474.AutoSize = True
        Label474.Location = New System.Drawing.Point(-16, -9)
        Label474.Margin = New System.Windows.Forms.Padding(0)
        Label474.Name = "Label474"
        Label474.Size = New System.Drawing.Size(41, 12)
        Label474.TabIndex = 16573
        Label474.Text = "Label1"
        Label474.Visible = False
        '
        'Label473
        '
        Label473.AutoSize = True
        Label473.Location = New System.Drawing.Point(-16, -9)
        Label473.Margin = New System.Windows.Forms.Padding(0)
        Label473.Name = "Label473"
        Label473.Size = New System.Drawing.Size(41, 12)
        Label473.TabIndex = 16572
        Label473.Text = "Label1"
        Label473.Visible = False
        '
        'Label472
        '
        Label472.AutoSize = True
        Label472.Location = New System.Drawing.Point(-16, -9)
        Label472.Margin = New System.Windows.Forms.Padding(0)
        Label472.Name = "Label472"
        Label472.Size = New System.Drawing.Size(41, 12)
        Label472.TabIndex = 16571
        Label472.Text = "Label1"
        Label472.Visible = False
        '
        'Label471
        '
        Label471.AutoSize = True
        Label471.Location = New System.Drawing.Point(-16, -9)
        Label471.Margin = New System.Windows.Forms.Padding(0)
        Label471.Name = "Label471"
        Label471.Size = New System.Drawing.Size(41, 12)
        Label471.TabIndex = 16570
        Label471.Text = "Label1"
        Label471.Visible = False
        '
        'Label470
        '
        Label470.AutoSize = True
        Label470.Location = New System.Drawing.Point(-16, -9)
        Label470.Margin = New System.Windows.Forms.Padding(0)
        Label470.Name = "Label470"
        Label470.Size = New System.Drawing.Size(41, 12)
        Label470.TabIndex = 16569
        Label470.Text = "Label1"
        Label470.Visible = False
        '
        'Label469
        '
        Label469.AutoSize = True
        Label469.Location = New System.Drawing.Point(-16, -9)
        Label469.Margin = New System.Windows.Forms.Padding(0)
        Label469.Name = "Label469"
        Label469.Size = New System.Drawing.Size(41, 12)
        Label469.TabIndex = 16568
        Label469.Text = "Label1"
        Label469.Visible = False
        '
        'Label476
        '
        Label476.AutoSize = True
        Label476.Location = New System.Drawing.Point(-16, -9)
        Label476.Margin = New System.Windows.Forms.Padding(0)
        Label476.Name = "Label476"
        Label476.Size = New System.Drawing.Size(41, 12)
        Label476.TabIndex = 16575
        Label476.Text = "Label1"
        Label476.Visible = False
        '
        'Label468
        '
        Label468.AutoSize = True
        Label468.Location = New System.Drawing.Point(-16, -9)
        Label468.Margin = New System.Windows.Forms.Padding(0)
        Label468.Name = "Label468"
        Label468.Size = New System.Drawing.Size(41, 12)
        Label468.TabIndex = 16567
        Label468.Text = "Label1"
        Label468.Visible = False
        '
        'Label467
        '
        Label467.AutoSize = True
        Label467.Location = New System.Drawing.Point(-16, -9)
        Label467.Margin = New System.Windows.Forms.Padding(0)
        Label467.Name = "Label467"
        Label467.Size = New System.Drawing.Size(41, 12)
        Label467.TabIndex = 16566
        Label467.Text = "Label1"
        Label467.Visible = False
        '
        'Label466
        '
        Label466.AutoSize = True
        Label466.Location = New System.Drawing.Point(-16, -9)
        Label466.Margin = New System.Windows.Forms.Padding(0)
        Label466.Name = "Label466"
        Label466.Size = New System.Drawing.Size(41, 12)
        Label466.TabIndex = 16565
        Label466.Text = "Label1"
        Label466.Visible = False
        '
        'Label465
        '
        Label465.AutoSize = True
        Label465.Location = New System.Drawing.Point(-16, -9)
        Label465.Margin = New System.Windows.Forms.Padding(0)
        Label465.Name = "Label465"
        Label465.Size = New System.Drawing.Size(41, 12)
        Label465.TabIndex = 16564
        Label465.Text = "Label1"
        Label465.Visible = False
        '
        'Label464
        '
        Label464.AutoSize = True
        Label464.Location = New System.Drawing.Point(-16, -9)
        Label464.Margin = New System.Windows.Forms.Padding(0)
        Label464.Name = "Label464"
        Label464.Size = New System.Drawing.Size(41, 12)
        Label464.TabIndex = 16563
        Label464.Text = "Label1"
        Label464.Visible = False
        '
        'Label463
        '
        Label463.AutoSize = True
        Label463.Location = New System.Drawing.Point(-16, -9)
        Label463.Margin = New System.Windows.Forms.Padding(0)
        Label463.Name = "Label463"
        Label463.Size = New System.Drawing.Size(41, 12)
        Label463.TabIndex = 16562
        Label463.Text = "Label1"
        Label463.Visible = False
        '
        'Label462
        '
        Label462.AutoSize = True
        Label462.Location = New System.Drawing.Point(-16, -9)
        Label462.Margin = New System.Windows.Forms.Padding(0)
        Label462.Name = "Label462"
        Label462.Size = New System.Drawing.Size(41, 12)
        Label462.TabIndex = 16561
        Label462.Text = "Label1"
        Label462.Visible = False
        '
        'Label461
        '
        Label461.AutoSize = True
        Label461.Location = New System.Drawing.Point(-16, -9)
        Label461.Margin = New System.Windows.Forms.Padding(0)
        Label461.Name = "Label461"
        Label461.Size = New System.Drawing.Size(41, 12)
        Label461.TabIndex = 16560
        Label461.Text = "Label1"
        Label461.Visible = False
        '
        'Label460
        '
        Label460.AutoSize = True
        Label460.Location = New System.Drawing.Point(-16, -9)
        Label460.Margin = New System.Windows.Forms.Padding(0)
        Label460.Name = "Label460"
        Label460.Size = New System.Drawing.Size(41, 12)
        Label460.TabIndex = 16559
        Label460.Text = "Label1"
        Label460.Visible = False
        '
        'Label458
        '
        Label458.AutoSize = True
        Label458.Location = New System.Drawing.Point(-16, -9)
        Label458.Margin = New System.Windows.Forms.Padding(0)
        Label458.Name = "Label458"
        Label458.Size = New System.Drawing.Size(41, 12)
        Label458.TabIndex = 16557
        Label458.Text = "Label1"
        Label458.Visible = False
        '
        'Label457
        '
        Label457.AutoSize = True
        Label457.Location = New System.Drawing.Point(-16, -9)
        Label457.Margin = New System.Windows.Forms.Padding(0)
        Label457.Name = "Label457"
        Label457.Size = New System.Drawing.Size(41, 12)
        Label457.TabIndex = 16556
        Label457.Text = "Label1"
        Label457.Visible = False
        '
        'Label456
        '
        Label456.AutoSize = True
        Label456.Location = New System.Drawing.Point(-16, -9)
        Label456.Margin = New System.Windows.Forms.Padding(0)
        Label456.Name = "Label456"
        Label456.Size = New System.Drawing.Size(41, 12)
        Label456.TabIndex = 16555
        Label456.Text = "Label1"
        Label456.Visible = False
        '
        'Label455
        '
        Label455.AutoSize = True
        Label455.Location = New System.Drawing.Point(-16, -9)
        Label455.Margin = New System.Windows.Forms.Padding(0)
        Label455.Name = "Label455"
        Label455.Size = New System.Drawing.Size(41, 12)
        Label455.TabIndex = 16554
        Label455.Text = "Label1"
        Label455.Visible = False
        '
        'Label454
        '
        Label454.AutoSize = True
        Label454.Location = New System.Drawing.Point(-16, -9)
        Label454.Margin = New System.Windows.Forms.Padding(0)
        Label454.Name = "Label454"
        Label454.Size = New System.Drawing.Size(41, 12)
        Label454.TabIndex = 16553
        Label454.Text = "Label1"
        Label454.Visible = False
        '
        'Label459
        '
        Label459.AutoSize = True
        Label459.Location = New System.Drawing.Point(-16, -9)
        Label459.Margin = New System.Windows.Forms.Padding(0)
        Label459.Name = "Label459"
        Label459.Size = New System.Drawing.Size(41, 12)
        Label459.TabIndex = 16558
        Label459.Text = "Label1"
        Label459.Visible = False
        '
        'Label453
        '
        Label453.AutoSize = True
        Label453.Location = New System.Drawing.Point(-16, -9)
    End Sub
End Class
