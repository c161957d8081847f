Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(41, 12)
        Me.Label54.TabIndex = 16581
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
        Me.Label53.TabIndex = 16580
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
        Me.Label52.TabIndex = 16579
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
        Me.Label51.TabIndex = 16578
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
        Me.Label50.TabIndex = 16577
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
        Me.Label4110.TabIndex = 16576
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
        Me.Label4109.TabIndex = 16575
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
        Me.Label4108.TabIndex = 16574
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
        Me.Label4107.TabIndex = 16573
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
        Me.Label4106.TabIndex = 16572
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
        Me.Label4105.TabIndex = 16571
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
        Me.Label4104.TabIndex = 16570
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
        Me.Label4103.TabIndex = 16569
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
        Me.Label4102.TabIndex = 16568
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
        Me.Label4101.TabIndex = 16567
        Me.Label4101.Text = "Label1"
        Me.Label4101.Visible = False
        '
        'Label4100
        '
        Me.Label4100.AutoSize = True
        Me.Label4100.Location = New System.Drawing.Point(-11, -9)
        Me.Label4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4100.Name = "Label4100"
        Me.Label4100.Size = New System.Drawing.Size(41, 12)
        Me.Label4100.TabIndex = 16566
        Me.Label4100.Text = "Label1"
        Me.Label4100.Visible = False
        '
        'Label499
        '
        Me.Label499.AutoSize = True
        Me.Label499.Location = New System.Drawing.Point(-11, -9)
        Me.Label499.Margin = New System.Windows.Forms.Padding(0)
        Me.Label499.Name = "Label499"
        Me.Label499.Size = New System.Drawing.Size(41, 12)
        Me.Label499.TabIndex = 16565
        Me.Label499.Text = "Label1"
        Me.Label499.Visible = False
        '
        'Label498
        '
        Me.Label498.AutoSize = True
        Me.Label498.Location = New System.Drawing.Point(-11, -9)
        Me.Label498.Margin = New System.Windows.Forms.Padding(0)
        Me.Label498.Name = "Label498"
        Me.Label498.Size = New System.Drawing.Size(41, 12)
        Me.Label498.TabIndex = 16564
        Me.Label498.Text = "Label1"
        Me.Label498.Visible = False
        '
        'Label497
        '
        Me.Label497.AutoSize = True
        Me.Label497.Location = New System.Drawing.Point(-11, -9)
        Me.Label497.Margin = New System.Windows.Forms.Padding(0)
        Me.Label497.Name = "Label497"
        Me.Label497.Size = New System.Drawing.Size(41, 12)
        Me.Label497.TabIndex = 16563
        Me.Label497.Text = "Label1"
        Me.Label497.Visible = False
        '
        'Label496
        '
        Me.Label496.AutoSize = True
        Me.Label496.Location = New System.Drawing.Point(-11, -9)
        Me.Label496.Margin = New System.Windows.Forms.Padding(0)
        Me.Label496.Name = "Label496"
        Me.Label496.Size = New System.Drawing.Size(41, 12)
        Me.Label496.TabIndex = 16562
        Me.Label496.Text = "Label1"
        Me.Label496.Visible = False
        '
        'Label495
        '
        Me.Label495.AutoSize = True
        Me.Label495.Location = New System.Drawing.Point(-11, -9)
        Me.Label495.Margin = New System.Windows.Forms.Padding(0)
        Me.Label495.Name = "Label495"
        Me.Label495.Size = New System.Drawing.Size(41, 12)
        Me.Label495.TabIndex = 16561
        Me.Label495.Text = "Label1"
        Me.Label495.Visible = False
        '
        'Label494
        '
        Me.Label494.AutoSize = True
        Me.Label494.Location = New System.Drawing.Point(-11, -9)
        Me.Label494.Margin = New System.Windows.Forms.Padding(0)
        Me.Label494.Name = "Label494"
        Me.Label494.Size = New System.Drawing.Size(41, 12)
        Me.Label494.TabIndex = 16560
        Me.Label494.Text = "Label1"
        Me.Label494.Visible = False
        '
        'Label493
        '
        Me.Label493.AutoSize = True
        Me.Label493.Location = New System.Drawing.Point(-11, -9)
        Me.Label493.Margin = New System.Windows.Forms.Padding(0)
        Me.Label493.Name = "Label493"
        Me.Label493.Size = New System.Drawing.Size(41, 12)
        Me.Label493.TabIndex = 16559
        Me.Label493.Text = "Label1"
        Me.Label493.Visible = False
        '
        'Label492
        '
        Me.Label492.AutoSize = True
        Me.Label492.Location = New System.Drawing.Point(-11, -9)
        Me.Label492.Margin = New System.Windows.Forms.Padding(0)
        Me.Label492.Name = "Label492"
        Me.Label492.Size = New System.Drawing.Size(41, 12)
        Me.Label492.TabIndex = 16558
        Me.Label492.Text = "Label1"
        Me.Label492.Visible = False
        '
        'Label491
        '
        Me.Label491.AutoSize = True
        Me.Label491.Location = New System.Drawing.Point(-11, -9)
        Me.Label491.Margin = New System.Windows.Forms.Padding(0)
        Me.Label491.Name = "Label491"
        Me.Label491.Size = New System.Drawing.Size(41, 12)
        Me.Label491.TabIndex = 16557
        Me.Label491.Text = "Label1"
        Me.Label491.Visible = False
        '
        'Label490
        '
        Me.Label490.AutoSize = True
        Me.Label490.Location = New System.Drawing.Point(-11, -9)
        Me.Label490.Margin = New System.Windows.Forms.Padding(0)
        Me.Label490.Name = "Label490"
        Me.Label490.Size = New System.Drawing.Size(41, 12)
        Me.Label490.TabIndex = 16556
        Me.Label490.Text = "Label1"
        Me.Label490.Visible = False
        '
        'Label489
        '
        Me.Label489.AutoSize = True
        Me.Label489.Location = New System.Drawing.Point(-11, -9)
        Me.Label489.Margin = New System.Windows.Forms.Padding(0)
        Me.Label489.Name = "Label489"
        Me.Label489.Size = New System.Drawing.Size(41, 12)
        Me.Label489.TabIndex = 16555
        Me.Label489.Text = "Label1"
        Me.Label489.Visible = False
        '
        'Label488
        '
        Me.Label488.AutoSize = True
        Me.Label488.Location = New System.Drawing.Point(-11, -9)
        Me.Label488.Margin = New System.Windows.Forms.Padding(0)
        Me.Label488.Name = "Label488"
        Me.Label488.Size = New System.Drawing.Size(41, 12)
        Me.Label488.TabIndex = 16554
        Me.Label488.Text = "Label1"
        Me.Label488.Visible = False
        '
        'Label487
        '
        Me.Label487.AutoSize = True
        Me.Label487.Location = New System.Drawing.Point(-11, -9)
        Me.Label487.Margin = New System.Windows.Forms.Padding(0)
        Me.Label487.Name = "Label487"
        Me.Label487.Size = New System.Drawing.Size(41, 12)
        Me.Label487.TabIndex = 16553
        Me.Label487.Text = "Label1"
        Me.Label487.Visible = False
        '
        'Label486
        '
        Me.Label486.AutoSize = True
        Me.Label486.Location = New System.Drawing.Point(-11, -9)
        Me.Label486.Margin = New System.Windows.Forms.Padding(0)
        Me.Label486.Name = "Label486"
        Me.Label486.Size = New System.Drawing.Size(41, 12)
        Me.Label486.TabIndex = 16552
        Me.Label486.Text = "Label1"
        Me.Label486.Visible = False
        '
        'Label485
        '
        Me.Label485.AutoSize = True
        Me.Label485.Location = New System.Drawing.Point(-11, -9)
        Me.Label485.Margin = New System.Windows.Forms.Padding(0)
        Me.Label485.Name = "Label485"
        Me.Label485.Size = New System.Drawing.Size(41, 12)
        Me.Label485.TabIndex = 16551
        Me.Label485.Text = "Label1"
        Me.Label485.Visible = False
        '
        'Label484
        '
        Me.Label484.AutoSize = True
        Me.Label484.Location = New System.Drawing.Point(-11, -9)
        Me.Label484.Margin = New System.Windows.Forms.Padding(0)
        Me.Label484.Name = "Label484"
        Me.Label484.Size = New System.Drawing.Size(41, 12)
        Me.Label484.TabIndex = 16550
        Me.Label484.Text = "Label1"
        Me.Label484.Visible = False
        '
        'Label483
        '
        Me.Label483.AutoSize = True
        Me.Label483.Location = New System.Drawing.Point(-11, -9)
        Me.Label483.Margin = New System.Windows.Forms.Padding(0)
        Me.Label483.Name = "Label483"
        Me.Label483.Size = New System.Drawing.Size(41, 12)
        Me.Label483.TabIndex = 16549
        Me.Label483.Text = "Label1"
        Me.Label483.Visible = False
        '
        'Label482
        '
        Me.Label482.AutoSize = True
        Me.Label482.Location = New System.Drawing.Point(-11, -9)
        Me.Label482.Margin = New System.Windows.Forms.Padding(0)
        Me.Label482.Name = "Label482"
        Me.Label482.Size = New System.Drawing.Size(41, 12)
        Me.Label482.TabIndex = 16548
        Me.Label482.Text = "Label1"
        Me.Label482.Visible = False
        '
        'Label481
        '
        Me.Label481.AutoSize = True
        Me.Label481.Location = New System.Drawing.Point(-11, -9)
        Me.Label481.Margin = New System.Windows.Forms.Padding(0)
        Me.Label481.Name = "Label481"
        Me.Label481.Size = New System.Drawing.Size(41, 12)
        Me.Label481.TabIndex = 16547
        Me.Label481.Text = "Label1"
        Me.Label481.Visible = False
        '
        'Label480
        '
        Me.Label480.AutoSize = True
        Me.Label480.Location = New System.Drawing.Point(-11, -9)
        Me.Label480.Margin = New System.Windows.Forms.Padding(0)
        Me.Label480.Name = "Label480"
        Me.Label480.Size = New System.Drawing.Size(41, 12)
        Me.Label480.TabIndex = 16546
        Me.Label480.Text = "Label1"
        Me.Label480.Visible = False
        '
        'Label479
        '
        Me.Label479.AutoSize = True
        Me.Label479.Location = New System.Drawing.Point(-11, -9)
        Me.Label479.Margin = New System.Windows.Forms.Padding(0)
        Me.Label479.Name = "Label479"
        Me.Label479.Size = New System.Drawing.Size(41, 12)
        Me.Label479.TabIndex = 16545
        Me.Label479.Text = "Label1"
        Me.Label479.Visible = False
        '
        'Label478
        '
        Me.Label478.AutoSize = True
        Me.Label478.Location = New System.Drawing.Point(-11, -9)
        Me.Label478.Margin = New System.Windows.Forms.Padding(0)
        Me.Label478.Name = "Label478"
        Me.Label478.Size = New System.Drawing.Size(41, 12)
        Me.Label478.TabIndex = 16544
        Me.Label478.Text = "Label1"
        Me.Label478.Visible = False
        '
        'CmdAray2
        '
        Me.CmdAray2.Location = New System.Drawing.Point(357, 359)
        Me.CmdAray2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray2.Name = "CmdAray2"
        Me.CmdAray2.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray2.TabIndex = 16805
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
        Me.CmdAray1.TabIndex = 16804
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
        Me.CmdAray0.TabIndex = 16803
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
        Me.CmdEsc.TabIndex = 16802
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
        Me.FrameRmk.TabIndex = 16801
        Me.FrameRmk.TabStop = False
        Me.FrameRmk.Text = "FrameRmk"
        Me.FrameRmk.Visible = False
        '
        'Text8110
        '
        Me.Text8110.Location = New System.Drawing.Point(621, 621)
        Me.Text8110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8110.Name = "Text8110"
        Me.Text8110.Size = New System.Drawing.Size(58, 22)
        Me.Text8110.TabIndex = 16800
        Me.Text8110.Text = "TextBox1"
        Me.Text8110.Visible = False
        '
        'Text8109
        '
        Me.Text8109.Location = New System.Drawing.Point(613, 613)
        Me.Text8109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8109.Name = "Text8109"
        Me.Text8109.Size = New System.Drawing.Size(58, 22)
        Me.Text8109.TabIndex = 16799
        Me.Text8109.Text = "TextBox1"
        Me.Text8109.Visible = False
        '
        'Text8108
        '
        Me.Text8108.Location = New System.Drawing.Point(605, 605)
        Me.Text8108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8108.Name = "Text8108"
        Me.Text8108.Size = New System.Drawing.Size(58, 22)
        Me.Text8108.TabIndex = 16798
        Me.Text8108.Text = "TextBox1"
        Me.Text8108.Visible = False
        '
        'Text8107
        '
        Me.Text8107.Location = New System.Drawing.Point(597, 597)
        Me.Text8107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8107.Name = "Text8107"
        Me.Text8107.Size = New System.Drawing.Size(58, 22)
        Me.Text8107.TabIndex = 16797
        Me.Text8107.Text = "TextBox1"
        Me.Text8107.Visible = False
        '
        'Text106
        '
        Me.Text106.Location = New System.Drawing.Point(589, 589)
        Me.Text106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text106.Name = "Text106"
        Me.Text106.Size = New System.Drawing.Size(58, 22)
        Me.Text106.TabIndex = 16796
        Me.Text106.Text = "TextBox1"
        Me.Text106.Visible = False
        '
        'Text105
        '
        Me.Text105.Location = New System.Drawing.Point(581, 581)
        Me.Text105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text105.Name = "Text105"
        Me.Text105.Size = New System.Drawing.Size(58, 22)
        Me.Text105.TabIndex = 16795
        Me.Text105.Text = "TextBox1"
        Me.Text105.Visible = False
        '
        'Text8104
        '
        Me.Text8104.Location = New System.Drawing.Point(573, 573)
        Me.Text8104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8104.Name = "Text8104"
        Me.Text8104.Size = New System.Drawing.Size(58, 22)
        Me.Text8104.TabIndex = 16794
        Me.Text8104.Text = "TextBox1"
        Me.Text8104.Visible = False
        '
        'Text8103
        '
        Me.Text8103.Location = New System.Drawing.Point(565, 565)
        Me.Text8103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8103.Name = "Text8103"
        Me.Text8103.Size = New System.Drawing.Size(58, 22)
        Me.Text8103.TabIndex = 16793
        Me.Text8103.Text = "TextBox1"
        Me.Text8103.Visible = False
        '
        'Text8102
        '
        Me.Text8102.Location = New System.Drawing.Point(557, 557)
        Me.Text8102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8102.Name = "Text8102"
        Me.Text8102.Size = New System.Drawing.Size(58, 22)
        Me.Text8102.TabIndex = 16792
        Me.Text8102.Text = "TextBox1"
        Me.Text8102.Visible = False
        '
        'Text8100
        '
        Me.Text8100.Location = New System.Drawing.Point(541, 541)
        Me.Text8100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8100.Name = "Text8100"
        Me.Text8100.Size = New System.Drawing.Size(58, 22)
        Me.Text8100.TabIndex = 16790
        Me.Text8100.Text = "TextBox1"
        Me.Text8100.Visible = False
        '
        'Text899
        '
        Me.Text899.Location = New System.Drawing.Point(533, 533)
        Me.Text899.Margin = New System.Windows.Forms.Padding(0)
        Me.Text899.Name = "Text899"
        Me.Text899.Size = New System.Drawing.Size(58, 22)
        Me.Text899.TabIndex = 16789
        Me.Text899.Text = "TextBox1"
        Me.Text899.Visible = False
        '
        'Text897
        '
        Me.Text897.Location = New System.Drawing.Point(517, 517)
        Me.Text897.Margin = New System.Windows.Forms.Padding(0)
        Me.Text897.Name = "Text897"
        Me.Text897.Size = New System.Drawing.Size(58, 22)
        Me.Text897.TabIndex = 16787
        Me.Text897.Text = "TextBox1"
        Me.Text897.Visible = False
        '
        'Text896
        '
        Me.Text896.Location = New System.Drawing.Point(509, 509)
        Me.Text896.Margin = New System.Windows.Forms.Padding(0)
        Me.Text896.Name = "Text896"
        Me.Text896.Size = New System.Drawing.Size(58, 22)
        Me.Text896.TabIndex = 16786
        Me.Text896.Text = "TextBox1"
        Me.Text896.Visible = False
        '
        'Text8101
        '
        Me.Text8101.Location = New System.Drawing.Point(549, 549)
        Me.Text8101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8101.Name = "Text8101"
        Me.Text8101.Size = New System.Drawing.Size(58, 22)
        Me.Text8101.TabIndex = 16791
        Me.Text8101.Text = "TextBox1"
        Me.Text8101.Visible = False
        '
        'Text898
        '
        Me.Text898.Location = New System.Drawing.Point(525, 525)
        Me.Text898.Margin = New System.Windows.Forms.Padding(0)
        Me.Text898.Name = "Text898"
        Me.Text898.Size = New System.Drawing.Size(58, 22)
        Me.Text898.TabIndex = 16788
        Me.Text898.Text = "TextBox1"
        Me.Text898.Visible = False
        '
        'Text895
        '
        Me.Text895.Location = New System.Drawing.Point(501, 501)
        Me.Text895.Margin = New System.Windows.Forms.Padding(0)
        Me.Text895.Name = "Text895"
        Me.Text895.Size = New System.Drawing.Size(58, 22)
        Me.Text895.TabIndex = 16785
        Me.Text895.Text = "TextBox1"
        Me.Text895.Visible = False
        '
        'Text894
        '
        Me.Text894.Location = New System.Drawing.Point(493, 493)
        Me.Text894.Margin = New System.Windows.Forms.Padding(0)
        Me.Text894.Name = "Text894"
        Me.Text894.Size = New System.Drawing.Size(58, 22)
        Me.Text894.TabIndex = 16784
        Me.Text894.Text = "TextBox1"
        Me.Text894.Visible = False
        '
        'Text893
        '
        Me.Text893.Location = New System.Drawing.Point(485, 485)
        Me.Text893.Margin = New System.Windows.Forms.Padding(0)
        Me.Text893.Name = "Text893"
        Me.Text893.Size = New System.Drawing.Size(58, 22)
        Me.Text893.TabIndex = 16783
        Me.Text893.Text = "TextBox1"
        Me.Text893.Visible = False
        '
        'Text892
        '
        Me.Text892.Location = New System.Drawing.Point(477, 477)
        Me.Text892.Margin = New System.Windows.Forms.Padding(0)
        Me.Text892.Name = "Text892"
        Me.Text892.Size = New System.Drawing.Size(58, 22)
        Me.Text892.TabIndex = 16782
        Me.Text892.Text = "TextBox1"
        Me.Text892.Visible = False
        '
        'Text891
        '
        Me.Text891.Location = New System.Drawing.Point(469, 469)
        Me.Text891.Margin = New System.Windows.Forms.Padding(0)
        Me.Text891.Name = "Text891"
        Me.Text891.Size = New System.Drawing.Size(58, 22)
        Me.Text891.TabIndex = 16781
        Me.Text891.Text = "TextBox1"
        Me.Text891.Visible = False
        '
        'Text890
        '
        Me.Text890.Location = New System.Drawing.Point(461, 461)
        Me.Text890.Margin = New System.Windows.Forms.Padding(0)
        Me.Text890.Name = "Text890"
        Me.Text890.Size = New System.Drawing.Size(58, 22)
        Me.Text890.TabIndex = 16780
        Me.Text890.Text = "TextBox1"
        Me.Text890.Visible = False
        '
        'Text889
        '
        Me.Text889.Location = New System.Drawing.Point(453, 453)
        Me.Text889.Margin = New System.Windows.Forms.Padding(0)
        Me.Text889.Name = "Text889"
        Me.Text889.Size = New System.Drawing.Size(58, 22)
        Me.Text889.TabIndex = 16779
        Me.Text889.Text = "TextBox1"
        Me.Text889.Visible = False
        '
        'Text887
        '
        Me.Text887.Location = New System.Drawing.Point(437, 437)
        Me.Text887.Margin = New System.Windows.Forms.Padding(0)
        Me.Text887.Name = "Text887"
        Me.Text887.Size = New System.Drawing.Size(58, 22)
        Me.Text887.TabIndex = 16777
        Me.Text887.Text = "TextBox1"
        Me.Text887.Visible = False
        '
        'Text886
        '
        Me.Text886.Location = New System.Drawing.Point(429, 429)
        Me.Text886.Margin = New System.Windows.Forms.Padding(0)
        Me.Text886.Name = "Text886"
        Me.Text886.Size = New System.Drawing.Size(58, 22)
        Me.Text886.TabIndex = 16776
        Me.Text886.Text = "TextBox1"
        Me.Text886.Visible = False
        '
        'Text884
        '
        Me.Text884.Location = New System.Drawing.Point(421, 421)
        Me.Text884.Margin = New System.Windows.Forms.Padding(0)
        Me.Text884.Name = "Text884"
        Me.Text884.Size = New System.Drawing.Size(58, 22)
        Me.Text884.TabIndex = 16775
        Me.Text884.Text = "TextBox1"
        Me.Text884.Visible = False
        '
        'Text885
        '
        Me.Text885.Location = New System.Drawing.Point(413, 413)
        Me.Text885.Margin = New System.Windows.Forms.Padding(0)
        Me.Text885.Name = "Text885"
        Me.Text885.Size = New System.Drawing.Size(58, 22)
        Me.Text885.TabIndex = 16774
        Me.Text885.Text = "TextBox1"
        Me.Text885.Visible = False
        '
        'Text883
        '
        Me.Text883.Location = New System.Drawing.Point(405, 405)
        Me.Text883.Margin = New System.Windows.Forms.Padding(0)
        Me.Text883.Name = "Text883"
        Me.Text883.Size = New System.Drawing.Size(58, 22)
        Me.Text883.TabIndex = 16773
        Me.Text883.Text = "TextBox1"
        Me.Text883.Visible = False
        '
        'Text888
        '
        Me.Text888.Location = New System.Drawing.Point(445, 445)
        Me.Text888.Margin = New System.Windows.Forms.Padding(0)
        Me.Text888.Name = "Text888"
        Me.Text888.Size = New System.Drawing.Size(58, 22)
        Me.Text888.TabIndex = 16778
        Me.Text888.Text = "TextBox1"
        Me.Text888.Visible = False
        '
        'Text882
        '
        Me.Text882.Location = New System.Drawing.Point(397, 397)
        Me.Text882.Margin = New System.Windows.Forms.Padding(0)
        Me.Text882.Name = "Text882"
        Me.Text882.Size = New System.Drawing.Size(58, 22)
        Me.Text882.TabIndex = 16772
        Me.Text882.Text = "TextBox1"
        Me.Text882.Visible = False
        '
        'Text881
        '
        Me.Text881.Location = New System.Drawing.Point(389, 389)
        Me.Text881.Margin = New System.Windows.Forms.Padding(0)
        Me.Text881.Name = "Text881"
        Me.Text881.Size = New System.Drawing.Size(58, 22)
        Me.Text881.TabIndex = 16771
        Me.Text881.Text = "TextBox1"
        Me.Text881.Visible = False
        '
        'Text880
        '
        Me.Text880.Location = New System.Drawing.Point(381, 381)
        Me.Text880.Margin = New System.Windows.Forms.Padding(0)
        Me.Text880.Name = "Text880"
        Me.Text880.Size = New System.Drawing.Size(58, 22)
        Me.Text880.TabIndex = 16770
        Me.Text880.Text = "TextBox1"
        Me.Text880.Visible = False
        '
        'Text879
        '
        Me.Text879.Location = New System.Drawing.Point(373, 373)
        Me.Text879.Margin = New System.Windows.Forms.Padding(0)
        Me.Text879.Name = "Text879"
        Me.Text879.Size = New System.Drawing.Size(58, 22)
        Me.Text879.TabIndex = 16769
        Me.Text879.Text = "TextBox1"
        Me.Text879.Visible = False
        '
        'Text878
        '
        Me.Text878.Location = New System.Drawing.Point(365, 365)
        Me.Text878.Margin = New System.Windows.Forms.Padding(0)
        Me.Text878.Name = "Text878"
        Me.Text878.Size = New System.Drawing.Size(58, 22)
        Me.Text878.TabIndex = 16768
        Me.Text878.Text = "TextBox1"
        Me.Text878.Visible = False
        '
        'Text877
        '
        Me.Text877.Location = New System.Drawing.Point(357, 357)
        Me.Text877.Margin = New System.Windows.Forms.Padding(0)
        Me.Text877.Name = "Text877"
        Me.Text877.Size = New System.Drawing.Size(58, 22)
        Me.Text877.TabIndex = 16767
        Me.Text877.Text = "TextBox1"
        Me.Text877.Visible = False
        '
        'Text876
        '
        Me.Text876.Location = New System.Drawing.Point(349, 349)
        Me.Text876.Margin = New System.Windows.Forms.Padding(0)
        Me.Text876.Name = "Text876"
        Me.Text876.Size = New System.Drawing.Size(58, 22)
        Me.Text876.TabIndex = 16766
        Me.Text876.Text = "TextBox1"
        Me.Text876.Visible = False
        '
        'Text875
        '
        Me.Text875.Location = New System.Drawing.Point(341, 341)
        Me.Text875.Margin = New System.Windows.Forms.Padding(0)
        Me.Text875.Name = "Text875"
        Me.Text875.Size = New System.Drawing.Size(58, 22)
        Me.Text875.TabIndex = 16765
        Me.Text875.Text = "TextBox1"
        Me.Text875.Visible = False
        '
        'Text874
        '
        Me.Text874.Location = New System.Drawing.Point(333, 333)
        Me.Text874.Margin = New System.Windows.Forms.Padding(0)
        Me.Text874.Name = "Text874"
        Me.Text874.Size = New System.Drawing.Size(58, 22)
        Me.Text874.TabIndex = 16764
        Me.Text874.Text = "TextBox1"
        Me.Text874.Visible = False
        '
        'Text873
        '
        Me.Text873.Location = New System.Drawing.Point(325, 325)
        Me.Text873.Margin = New System.Windows.Forms.Padding(0)
        Me.Text873.Name = "Text873"
        Me.Text873.Size = New System.Drawing.Size(58, 22)
        Me.Text873.TabIndex = 16763
        Me.Text873.Text = "TextBox1"
        Me.Text873.Visible = False
        '
        'Text872
        '
        Me.Text872.Location = New System.Drawing.Point(317, 317)
        Me.Text872.Margin = New System.Windows.Forms.Padding(0)
        Me.Text872.Name = "Text872"
        Me.Text872.Size = New System.Drawing.Size(58, 22)
        Me.Text872.TabIndex = 16762
        Me.Text872.Text = "TextBox1"
        Me.Text872.Visible = False
        '
        'Text871
        '
        Me.Text871.Location = New System.Drawing.Point(309, 309)
        Me.Text871.Margin = New System.Windows.Forms.Padding(0)
        Me.Text871.Name = "Text871"
        Me.Text871.Size = New System.Drawing.Size(58, 22)
        Me.Text871.TabIndex = 16761
        Me.Text871.Text = "TextBox1"
        Me.Text871.Visible = False
        '
        'Text870
        '
        Me.Text870.Location = New System.Drawing.Point(301, 301)
        Me.Text870.Margin = New System.Windows.Forms.Padding(0)
        Me.Text870.Name = "Text870"
        Me.Text870.Size = New System.Drawing.Size(58, 22)
        Me.Text870.TabIndex = 16760
        Me.Text870.Text = "TextBox1"
        Me.Text870.Visible = False
        '
        'Text869
        '
        Me.Text869.Location = New System.Drawing.Point(293, 293)
        Me.Text869.Margin = New System.Windows.Forms.Padding(0)
        Me.Text869.Name = "Text869"
        Me.Text869.Size = New System.Drawing.Size(58, 22)
        Me.Text869.TabIndex = 16759
        Me.Text869.Text = "TextBox1"
        Me.Text869.Visible = False
        '
        'Text868
        '
        Me.Text868.Location = New System.Drawing.Point(285, 285)
        Me.Text868.Margin = New System.Windows.Forms.Padding(0)
        Me.Text868.Name = "Text868"
        Me.Text868.Size = New System.Drawing.Size(58, 22)
        Me.Text868.TabIndex = 16758
        Me.Text868.Text = "TextBox1"
        Me.Text868.Visible = False
        '
        'Text867
        '
        Me.Text867.Location = New System.Drawing.Point(277, 277)
        Me.Text867.Margin = New System.Windows.Forms.Padding(0)
        Me.Text867.Name = "Text867"
        Me.Text867.Size = New System.Drawing.Size(58, 22)
        Me.Text867.TabIndex = 16757
        Me.Text867.Text = "TextBox1"
        Me.Text867.Visible = False
        '
        'Text866
        '
        Me.Text866.Location = New System.Drawing.Point(269, 269)
        Me.Text866.Margin = New System.Windows.Forms.Padding(0)
        Me.Text866.Name = "Text866"
        Me.Text866.Size = New System.Drawing.Size(58, 22)
        Me.Text866.TabIndex = 16756
        Me.Text866.Text = "TextBox1"
        Me.Text866.Visible = False
        '
        'Text865
        '
        Me.Text865.Location = New System.Drawing.Point(261, 261)
        Me.Text865.Margin = New System.Windows.Forms.Padding(0)
        Me.Text865.Name = "Text865"
        Me.Text865.Size = New System.Drawing.Size(58, 22)
        Me.Text865.TabIndex = 16755
        Me.Text865.Text = "TextBox1"
        Me.Text865.Visible = False
        '
        'Text864
        '
        Me.Text864.Location = New System.Drawing.Point(253, 253)
        Me.Text864.Margin = New System.Windows.Forms.Padding(0)
        Me.Text864.Name = "Text864"
        Me.Text864.Size = New System.Drawing.Size(58, 22)
        Me.Text864.TabIndex = 16754
        Me.Text864.Text = "TextBox1"
        Me.Text864.Visible = False
        '
        'Text863
        '
        Me.Text863.Location = New System.Drawing.Point(245, 245)
        Me.Text863.Margin = New System.Windows.Forms.Padding(0)
        Me.Text863.Name = "Text863"
        Me.Text863.Size = New System.Drawing.Size(58, 22)
        Me.Text863.TabIndex = 16753
        Me.Text863.Text = "TextBox1"
        Me.Text863.Visible = False
        '
        'Text862
        '
        Me.Text862.Location = New System.Drawing.Point(237, 237)
        Me.Text862.Margin = New System.Windows.Forms.Padding(0)
        Me.Text862.Name = "Text862"
        Me.Text862.Size = New System.Drawing.Size(58, 22)
        Me.Text862.TabIndex = 16752
        Me.Text862.Text = "TextBox1"
        Me.Text862.Visible = False
        '
        'Text861
        '
        Me.Text861.Location = New System.Drawing.Point(229, 229)
        Me.Text861.Margin = New System.Windows.Forms.Padding(0)
        Me.Text861.Name = "Text861"
        Me.Text861.Size = New System.Drawing.Size(58, 22)
        Me.Text861.TabIndex = 16751
        Me.Text861.Text = "TextBox1"
        Me.Text861.Visible = False
        '
        'Text859
        '
        Me.Text859.Location = New System.Drawing.Point(213, 213)
        Me.Text859.Margin = New System.Windows.Forms.Padding(0)
        Me.Text859.Name = "Text859"
        Me.Text859.Size = New System.Drawing.Size(58, 22)
        Me.Text859.TabIndex = 16749
        Me.Text859.Text = "TextBox1"
        Me.Text859.Visible = False
        '
        'Text860
        '
        Me.Text860.Location = New System.Drawing.Point(221, 221)
        Me.Text860.Margin = New System.Windows.Forms.Padding(0)
        Me.Text860.Name = "Text860"
        Me.Text860.Size = New System.Drawing.Size(58, 22)
        Me.Text860.TabIndex = 16750
        Me.Text860.Text = "TextBox1"
        Me.Text860.Visible = False
        '
        'Text858
        '
        Me.Text858.Location = New System.Drawing.Point(205, 205)
        Me.Text858.Margin = New System.Windows.Forms.Padding(0)
        Me.Text858.Name = "Text858"
        Me.Text858.Size = New System.Drawing.Size(58, 22)
        Me.Text858.TabIndex = 16748
        Me.Text858.Text = "TextBox1"
        Me.Text858.Visible = False
        '
        'Text857
        '
        Me.Text857.Location = New System.Drawing.Point(197, 197)
        Me.Text857.Margin = New System.Windows.Forms.Padding(0)
        Me.Text857.Name = "Text857"
        Me.Text857.Size = New System.Drawing.Size(58, 22)
        Me.Text857.TabIndex = 16747
        Me.Text857.Text = "TextBox1"
        Me.Text857.Visible = False
        '
        'Text856
        '
        Me.Text856.Location = New System.Drawing.Point(189, 189)
        Me.Text856.Margin = New System.Windows.Forms.Padding(0)
        Me.Text856.Name = "Text856"
        Me.Text856.Size = New System.Drawing.Size(58, 22)
        Me.Text856.TabIndex = 16746
        Me.Text856.Text = "TextBox1"
        Me.Text856.Visible = False
        '
        'Text855
        '
        Me.Text855.Location = New System.Drawing.Point(181, 181)
        Me.Text855.Margin = New System.Windows.Forms.Padding(0)
        Me.Text855.Name = "Text855"
        Me.Text855.Size = New System.Drawing.Size(58, 22)
        Me.Text855.TabIndex = 16745
        Me.Text855.Text = "TextBox1"
        Me.Text855.Visible = False
        '
        'Text854
        '
        Me.Text854.Location = New System.Drawing.Point(173, 173)
        Me.Text854.Margin = New System.Windows.Forms.Padding(0)
        Me.Text854.Name = "Text854"
        Me.Text854.Size = New System.Drawing.Size(58, 22)
        Me.Text854.TabIndex = 16744
        Me.Text854.Text = "TextBox1"
        Me.Text854.Visible = False
        '
        'Text853
        '
        Me.Text853.Location = New System.Drawing.Point(165, 165)
        Me.Text853.Margin = New System.Windows.Forms.Padding(0)
        Me.Text853.Name = "Text853"
        Me.Text853.Size = New System.Drawing.Size(58, 22)
        Me.Text853.TabIndex = 16743
        Me.Text853.Text = "TextBox1"
        Me.Text853.Visible = False
        '
        'Text852
        '
        Me.Text852.Location = New System.Drawing.Point(157, 157)
        Me.Text852.Margin = New System.Windows.Forms.Padding(0)
        Me.Text852.Name = "Text852"
        Me.Text852.Size = New System.Drawing.Size(58, 22)
        Me.Text852.TabIndex = 16742
        Me.Text852.Text = "TextBox1"
        Me.Text852.Visible = False
        '
        'Text851
        '
        Me.Text851.Location = New System.Drawing.Point(149, 149)
        Me.Text851.Margin = New System.Windows.Forms.Padding(0)
        Me.Text851.Name = "Text851"
        Me.Text851.Size = New System.Drawing.Size(58, 22)
        Me.Text851.TabIndex = 16741
        Me.Text851.Text = "TextBox1"
        Me.Text851.Visible = False
        '
        'Text850
        '
        Me.Text850.Location = New System.Drawing.Point(141, 141)
        Me.Text850.Margin = New System.Windows.Forms.Padding(0)
        Me.Text850.Name = "Text850"
        Me.Text850.Size = New System.Drawing.Size(58, 22)
        Me.Text850.TabIndex = 16740
        Me.Text850.Text = "TextBox1"
        Me.Text850.Visible = False
        '
        'Text849
        '
        Me.Text849.Location = New System.Drawing.Point(133, 133)
        Me.Text849.Margin = New System.Windows.Forms.Padding(0)
        Me.Text849.Name = "Text849"
        Me.Text849.Size = New System.Drawing.Size(58, 22)
        Me.Text849.TabIndex = 16739
        Me.Text849.Text = "TextBox1"
        Me.Text849.Visible = False
        '
        'Text848
        '
        Me.Text848.Location = New System.Drawing.Point(125, 125)
        Me.Text848.Margin = New System.Windows.Forms.Padding(0)
        Me.Text848.Name = "Text848"
        Me.Text848.Size = New System.Drawing.Size(58, 22)
        Me.Text848.TabIndex = 16738
        Me.Text848.Text = "TextBox1"
        Me.Text848.Visible = False
        '
        'Text847
        '
        Me.Text847.Location = New System.Drawing.Point(117, 117)
        Me.Text847.Margin = New System.Windows.Forms.Padding(0)
        Me.Text847.Name = "Text847"
        Me.Text847.Size = New System.Drawing.Size(58, 22)
        Me.Text847.TabIndex = 16737
        Me.Text847.Text = "TextBox1"
        Me.Text847.Visible = False
        '
        'Text846
        '
        Me.Text846.Location = New System.Drawing.Point(109, 109)
        Me.Text846.Margin = New System.Windows.Forms.Padding(0)
        Me.Text846.Name = "Text846"
        Me.Text846.Size = New System.Drawing.Size(58, 22)
        Me.Text846.TabIndex = 16736
        Me.Text846.Text = "TextBox1"
        Me.Text846.Visible = False
        '
        'Text845
        '
        Me.Text845.Location = New System.Drawing.Point(101, 101)
        Me.Text845.Margin = New System.Windows.Forms.Padding(0)
        Me.Text845.Name = "Text845"
        Me.Text845.Size = New System.Drawing.Size(58, 22)
        Me.Text845.TabIndex = 16735
        Me.Text845.Text = "TextBox1"
        Me.Text845.Visible = False
        '
        'Text844
        '
        Me.Text844.Location = New System.Drawing.Point(93, 93)
        Me.Text844.Margin = New System.Windows.Forms.Padding(0)
        Me.Text844.Name = "Text844"
        Me.Text844.Size = New System.Drawing.Size(58, 22)
        Me.Text844.TabIndex = 16734
        Me.Text844.Text = "TextBox1"
        Me.Text844.Visible = False
        '
        'Text843
        '
        Me.Text843.Location = New System.Drawing.Point(85, 85)
        Me.Text843.Margin = New System.Windows.Forms.Padding(0)
        Me.Text843.Name = "Text843"
        Me.Text843.Size = New System.Drawing.Size(58, 22)
        Me.Text843.TabIndex = 16733
        Me.Text843.Text = "TextBox1"
        Me.Text843.Visible = False
        '
        'Text842
        '
        Me.Text842.Location = New System.Drawing.Point(77, 77)
        Me.Text842.Margin = New System.Windows.Forms.Padding(0)
        Me.Text842.Name = "Text842"
        Me.Text842.Size = New System.Drawing.Size(58, 22)
        Me.Text842.TabIndex = 16732
        Me.Text842.Text = "TextBox1"
        Me.Text842.Visible = False
        '
        'Text841
        '
        Me.Text841.Location = New System.Drawing.Point(69, 69)
        Me.Text841.Margin = New System.Windows.Forms.Padding(0)
        Me.Text841.Name = "Text841"
        Me.Text841.Size = New System.Drawing.Size(58, 22)
        Me.Text841.TabIndex = 16731
        Me.Text841.Text = "TextBox1"
        Me.Text841.Visible = False
        '
        'Text840
        '
        Me.Text840.Location = New System.Drawing.Point(61, 61)
        Me.Text840.Margin = New System.Windows.Forms.Padding(0)
        Me.Text840.Name = "Text840"
        Me.Text840.Size = New System.Drawing.Size(58, 22)
        Me.Text840.TabIndex = 16730
        Me.Text840.Text = "TextBox1"
        Me.Text840.Visible = False
        '
        'Text839
        '
        Me.Text839.Location = New System.Drawing.Point(53, 53)
        Me.Text839.Margin = New System.Windows.Forms.Padding(0)
        Me.Text839.Name = "Text839"
        Me.Text839.Size = New System.Drawing.Size(58, 22)
        Me.Text839.TabIndex = 16729
        Me.Text839.Text = "TextBox1"
        Me.Text839.Visible = False
        '
        'Text838
        '
        Me.Text838.Location = New System.Drawing.Point(45, 45)
        Me.Text838.Margin = New System.Windows.Forms.Padding(0)
        Me.Text838.Name = "Text838"
        Me.Text838.Size = New System.Drawing.Size(58, 22)
        Me.Text838.TabIndex = 16728
        Me.Text838.Text = "TextBox1"
        Me.Text838.Visible = False
        '
        'Text837
        '
        Me.Text837.Location = New System.Drawing.Point(37, 37)
        Me.Text837.Margin = New System.Windows.Forms.Padding(0)
        Me.Text837.Name = "Text837"
        Me.Text837.Size = New System.Drawing.Size(58, 22)
        Me.Text837.TabIndex = 16727
        Me.Text837.Text = "TextBox1"
        Me.Text837.Visible = False
        '
        'Text833
        '
        Me.Text833.Location = New System.Drawing.Point(5, 5)
        Me.Text833.Margin = New System.Windows.Forms.Padding(0)
        Me.Text833.Name = "Text833"
        Me.Text833.Size = New System.Drawing.Size(58, 22)
        Me.Text833.TabIndex = 16723
        Me.Text833.Text = "TextBox1"
        Me.Text833.Visible = False
        '
        'Text836
        '
        Me.Text836.Location = New System.Drawing.Point(29, 29)
        Me.Text836.Margin = New System.Windows.Forms.Padding(0)
        Me.Text836.Name = "Text836"
        Me.Text836.Size = New System.Drawing.Size(58, 22)
        Me.Text836.TabIndex = 16726
        Me.Text836.Text = "TextBox1"
        Me.Text836.Visible = False
        '
        'Text835
        '
        Me.Text835.Location = New System.Drawing.Point(21, 21)
        Me.Text835.Margin = New System.Windows.Forms.Padding(0)
        Me.Text835.Name = "Text835"
        Me.Text835.Size = New System.Drawing.Size(58, 22)
        Me.Text835.TabIndex = 16725
        Me.Text835.Text = "TextBox1"
        Me.Text835.Visible = False
        '
        'Text834
        '
        Me.Text834.Location = New System.Drawing.Point(13, 13)
        Me.Text834.Margin = New System.Windows.Forms.Padding(0)
        Me.Text834.Name = "Text834"
        Me.Text834.Size = New System.Drawing.Size(58, 22)
        Me.Text834.TabIndex = 16724
        Me.Text834.Text = "TextBox1"
        Me.Text834.Visible = False
        '
        'Text832
        '
        Me.Text832.Location = New System.Drawing.Point(-3, -3)
        Me.Text832.Margin = New System.Windows.Forms.Padding(0)
        Me.Text832.Name = "Text832"
        Me.Text832.Size = New System.Drawing.Size(58, 22)
        Me.Text832.TabIndex = 16722
        Me.Text832.Text = "TextBox1"
        Me.Text832.Visible = False
        '
        'Text831
        '
        Me.Text831.Location = New System.Drawing.Point(718, 720)
        Me.Text831.Margin = New System.Windows.Forms.Padding(0)
        Me.Text831.Name = "Text831"
        Me.Text831.Size = New System.Drawing.Size(58, 22)
        Me.Text831.TabIndex = 16721
        Me.Text831.Text = "TextBox1"
        Me.Text831.Visible = False
        '
        'Text830
        '
        Me.Text830.Location = New System.Drawing.Point(710, 712)
        Me.Text830.Margin = New System.Windows.Forms.Padding(0)
        Me.Text830.Name = "Text830"
        Me.Text830.Size = New System.Drawing.Size(58, 22)
        Me.Text830.TabIndex = 16720
        Me.Text830.Text = "TextBox1"
        Me.Text830.Visible = False
        '
        'Text829
        '
        Me.Text829.Location = New System.Drawing.Point(702, 704)
        Me.Text829.Margin = New System.Windows.Forms.Padding(0)
        Me.Text829.Name = "Text829"
        Me.Text829.Size = New System.Drawing.Size(58, 22)
        Me.Text829.TabIndex = 16719
        Me.Text829.Text = "TextBox1"
        Me.Text829.Visible = False
        '
        'Text828
        '
        Me.Text828.Location = New System.Drawing.Point(694, 696)
        Me.Text828.Margin = New System.Windows.Forms.Padding(0)
        Me.Text828.Name = "Text828"
        Me.Text828.Size = New System.Drawing.Size(58, 22)
        Me.Text828.TabIndex = 16718
        Me.Text828.Text = "TextBox1"
        Me.Text828.Visible = False
        '
        'Text827
        '
        Me.Text827.Location = New System.Drawing.Point(686, 688)
        Me.Text827.Margin = New System.Windows.Forms.Padding(0)
        Me.Text827.Name = "Text827"
        Me.Text827.Size = New System.Drawing.Size(58, 22)
        Me.Text827.TabIndex = 16717
        Me.Text827.Text = "TextBox1"
        Me.Text827.Visible = False
        '
        'Text826
        '
        Me.Text826.Location = New System.Drawing.Point(678, 680)
        Me.Text826.Margin = New System.Windows.Forms.Padding(0)
        Me.Text826.Name = "Text826"
        Me.Text826.Size = New System.Drawing.Size(58, 22)
        Me.Text826.TabIndex = 16716
        Me.Text826.Text = "TextBox1"
        Me.Text826.Visible = False
        '
        'Text825
        '
        Me.Text825.Location = New System.Drawing.Point(670, 672)
        Me.Text825.Margin = New System.Windows.Forms.Padding(0)
        Me.Text825.Name = "Text825"
        Me.Text825.Size = New System.Drawing.Size(58, 22)
        Me.Text825.TabIndex = 16715
        Me.Text825.Text = "TextBox1"
        Me.Text825.Visible = False
        '
        'Text824
        '
        Me.Text824.Location = New System.Drawing.Point(662, 664)
        Me.Text824.Margin = New System.Windows.Forms.Padding(0)
        Me.Text824.Name = "Text824"
        Me.Text824.Size = New System.Drawing.Size(58, 22)
        Me.Text824.TabIndex = 16714
        Me.Text824.Text = "TextBox1"
        Me.Text824.Visible = False
        '
        'Text823
        '
        Me.Text823.Location = New System.Drawing.Point(654, 656)
        Me.Text823.Margin = New System.Windows.Forms.Padding(0)
        Me.Text823.Name = "Text823"
        Me.Text823.Size = New System.Drawing.Size(58, 22)
        Me.Text823.TabIndex = 16713
        Me.Text823.Text = "TextBox1"
        Me.Text823.Visible = False
        '
        'Text822
        '
        Me.Text822.Location = New System.Drawing.Point(646, 648)
        Me.Text822.Margin = New System.Windows.Forms.Padding(0)
        Me.Text822.Name = "Text822"
        Me.Text822.Size = New System.Drawing.Size(58, 22)
        Me.Text822.TabIndex = 16712
        Me.Text822.Text = "TextBox1"
        Me.Text822.Visible = False
        '
        'CmdSameNo1
        '
        Me.CmdSameNo1.Location = New System.Drawing.Point(349, 352)
        Me.CmdSameNo1.Name = "CmdSameNo1"
        Me.CmdSameNo1.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo1.TabIndex = 16711
        Me.CmdSameNo1.Text = "Button1"
        Me.CmdSameNo1.UseVisualStyleBackColor = True
        Me.CmdSameNo1.Visible = False
        '
        'CmdSameNo0
        '
        Me.CmdSameNo0.Location = New System.Drawing.Point(386, 295)
        Me.CmdSameNo0.Name = "CmdSameNo0"
        Me.CmdSameNo0.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo0.TabIndex = 16710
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
        Me.FramDes.TabIndex = 15838
        Me.FramDes.TabStop = False
        Me.FramDes.Text = "FramDes"
        Me.FramDes.Visible = False
        '
        'Cmd23
        '
        Me.Cmd23.Location = New System.Drawing.Point(362, 363)
        Me.Cmd23.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd23.Name = "Cmd23"
        Me.Cmd23.Size = New System.Drawing.Size(51, 20)
        Me.Cmd23.TabIndex = 16657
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
        Me.Cmd22.TabIndex = 16656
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
        Me.Cmd21.TabIndex = 16655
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
        Me.Cmd20.TabIndex = 16654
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
        Me.CmdToWord.TabIndex = 16653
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
        Me.FramPiCsRec.TabIndex = 16652
        Me.FramPiCsRec.TabStop = False
        Me.FramPiCsRec.Text = "FramPiCsRec"
        Me.FramPiCsRec.Visible = False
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
        Me.FramVer.TabIndex = 16651
        Me.FramVer.TabStop = False
        Me.FramVer.Text = "FramVer"
        Me.FramVer.Visible = False
        '
        'Label477
        '
        Me.Label477.AutoSize = True
        Me.Label477.Location = New System.Drawing.Point(-11, -9)
        Me.Label477.Margin = New System.Windows.Forms.Padding(0)
        Me.Label477.Name = "Label477"
        Me.Label477.Size = New System.Drawing.Size(41, 12)
        Me.Label477.TabIndex = 16543
        Me.Label477.Text = "Label1"
        Me.Label477.Visible = False
        '
        'Label475
        '
        Me.Label475.AutoSize = True
        Me.Label475.Location = New System.Drawing.Point(-11, -9)
        Me.Label475.Margin = New System.Windows.Forms.Padding(0)
        Me.Label475.Name = "Label475"
        Me.Label475.Size = New System.Drawing.Size(41, 12)
        Me.Label475.TabIndex = 16541
        Me.Label475.Text = "Label1"
        Me.Label475.Visible = False
        '
        'Label474
        '
        Me.Label474.AutoSize = True
        Me.Label474.Location = New System.Drawing.Point(-11, -9)
        Me.Label474.Margin = New System.Windows.Forms.Padding(0)
        Me.Label474.Name = "Label474"
        Me.Label474.Size = New System.Drawing.Size(41, 12)
        Me.Label474.TabIndex = 16540
        Me.Label474.Text = "Label1"
        Me.Label474.Visible = False
        '
        'Label473
        '
        Me.Label473.AutoSize = True
        Me.Label473.Location = New System.Drawing.Point(-11, -9)
        Me.Label473.Margin = New System.Windows.Forms.Padding(0)
        Me.Label473.Name = "Label473"
        Me.Label473.Size = New System.Drawing.Size(41, 12)
        Me.Label473.TabIndex = 16539
        Me.Label473.Text = "Label1"
        Me.Label473.Visible = False
        '
        'Label472
        '
        Me.Label472.AutoSize = True
        Me.Label472.Location = New System.Drawing.Point(-11, -9)
        Me.Label472.Margin = New System.Windows.Forms.Padding(0)
        Me.Label472.Name = "Label472"
        Me.Label472.Size = New System.Drawing.Size(41, 12)
        Me.Label472.TabIndex = 16538
        Me.Label472.Text = "Label1"
        Me.Label472.Visible = False
        '
        'Label471
        '
        Me.Label471.AutoSize = True
        Me.Label471.Location = New System.Drawing.Point(-11, -9)
        Me.Label471.Margin = New System.Windows.Forms.Padding(0)
        Me.Label471.Name = "Label471"
        Me.Label471.Size = New System.Drawing.Size(41, 12)
        Me.Label471.TabIndex = 16537
        Me.Label471.Text = "Label1"
        Me.Label471.Visible = False
        '
        'Label470
        '
        Me.Label470.AutoSize = True
        Me.Label470.Location = New System.Drawing.Point(-11, -9)
        Me.Label470.Margin = New System.Windows.Forms.Padding(0)
        Me.Label470.Name = "Label470"
        Me.Label470.Size = New System.Drawing.Size(41, 12)
        Me.Label470.TabIndex = 16536
        Me.Label470.Text = "Label1"
        Me.Label470.Visible = False
        '
        'Label469
        '
        Me.Label469.AutoSize = True
        Me.Label469.Location = New System.Drawing.Point(-11, -9)
        Me.Label469.Margin = New System.Windows.Forms.Padding(0)
        Me.Label469.Name = "Label469"
        Me.Label469.Size = New System.Drawing.Size(41, 12)
        Me.Label469.TabIndex = 16535
        Me.Label469.Text = "Label1"
        Me.Label469.Visible = False
        '
        'Label476
        '
        Me.Label476.AutoSize = True
        Me.Label476.Location = New System.Drawing.Point(-11, -9)
        Me.Label476.Margin = New System.Windows.Forms.Padding(0)
        Me.Label476.Name = "Label476"
        Me.Label476.Size = New System.Drawing.Size(41, 12)
        Me.Label476.TabIndex = 16542
        Me.Label476.Text = "Label1"
        Me.Label476.Visible = False
        '
        'Label468
        '
        Me.Label468.AutoSize = True
        Me.Label468.Location = New System.Drawing.Point(-11, -9)
        Me.Label468.Margin = New System.Windows.Forms.Padding(0)
        Me.Label468.Name = "Label468"
        Me.Label468.Size = New System.Drawing.Size(41, 12)
        Me.Label468.TabIndex = 16534
        Me.Label468.Text = "Label1"
        Me.Label468.Visible = False
        '
        'Label467
        '
        Me.Label467.AutoSize = True
        Me.Label467.Location = New System.Drawing.Point(-11, -9)
        Me.Label467.Margin = New System.Windows.Forms.Padding(0)
        Me.Label467.Name = "Label467"
        Me.Label467.Size = New System.Drawing.Size(41, 12)
        Me.Label467.TabIndex = 16533
        Me.Label467.Text = "Label1"
        Me.Label467.Visible = False
        '
        'Label466
        '
        Me.Label466.AutoSize = True
        Me.Label466.Location = New System.Drawing.Point(-11, -9)
        Me.Label466.Margin = New System.Windows.Forms.Padding(0)
        Me.Label466.Name = "Label466"
        Me.Label466.Size = New System.Drawing.Size(41, 12)
        Me.Label466.TabIndex = 16532
        Me.Label466.Text = "Label1"
        Me.Label466.Visible = False
        '
        'Label465
        '
        Me.Label465.AutoSize = True
        Me.Label465.Location = New System.Drawing.Point(-11, -9)
        Me.Label465.Margin = New System.Windows.Forms.Padding(0)
        Me.Label465.Name = "Label465"
        Me.Label465.Size = New System.Drawing.Size(41, 12)
        Me.Label465.TabIndex = 16531
        Me.Label465.Text = "Label1"
        Me.Label465.Visible = False
        '
        'Label464
        '
        Me.Label464.AutoSize = True
        Me.Label464.Location = New System.Drawing.Point(-11, -9)
        Me.Label464.Margin = New System.Windows.Forms.Padding(0)
        Me.Label464.Name = "Label464"
        Me.Label464.Size = New System.Drawing.Size(41, 12)
        Me.Label464.TabIndex = 16530
        Me.Label464.Text = "Label1"
        Me.Label464.Visible = False
        '
        'Label463
        '
        Me.Label463.AutoSize = True
        Me.Label463.Location = New System.Drawing.Point(-11, -9)
        Me.Label463.Margin = New System.Windows.Forms.Padding(0)
        Me.Label463.Name = "Label463"
        Me.Label463.Size = New System.Drawing.Size(41, 12)
        Me.Label463.TabIndex = 16529
        Me.Label463.Text = "Label1"
        Me.Label463.Visible = False
        '
        'Label462
        '
        Me.Label462.AutoSize = True
        Me.Label462.Location = New System.Drawing.Point(-11, -9)
        Me.Label462.Margin = New System.Windows.Forms.Padding(0)
        Me.Label462.Name = "Label462"
        Me.Label462.Size = New System.Drawing.Size(41, 12)
        Me.Label462.TabIndex = 16528
        Me.Label462.Text = "Label1"
        Me.Label462.Visible = False
        '
        'Label461
        '
        Me.Label461.AutoSize = True
        Me.Label461.Location = New System.Drawing.Point(-11, -9)
        Me.Label461.Margin = New System.Windows.Forms.Padding(0)
        Me.Label461.Name = "Label461"
        Me.Label461.Size = New System.Drawing.Size(41, 12)
        Me.Label461.TabIndex = 16527
        Me.Label461.Text = "Label1"
        Me.Label461.Visible = False
        '
        'Label460
        '
        Me.Label460.AutoSize = True
        Me.Label460.Location = New System.Drawing.Point(-11, -9)
        Me.Label460.Margin = New System.Windows.Forms.Padding(0)
        Me.Label460.Name = "Label460"
        Me.Label460.Size = New System.Drawing.Size(41, 12)
        Me.Label460.TabIndex = 16526
        Me.Label460.Text = "Label1"
        Me.Label460.Visible = False
        '
        'Label459
        '
        Me.Label459.AutoSize = True
        Me.Label459.Location = New System.Drawing.Point(-11, -9)
        Me.Label459.Margin = New System.Windows.Forms.Padding(0)
        Me.Label459.Name = "Label459"
        Me.Label459.Size = New System.Drawing.Size(41, 12)
        Me.Label459.TabIndex = 16525
        Me.Label459.Text = "Label1"
        Me.Label459.Visible = False
        '
        'Label458
        '
        Me.Label458.AutoSize = True
        Me.Label458.Location = New System.Drawing.Point(-11, -9)
        Me.Label458.Margin = New System.Windows.Forms.Padding(0)
        Me.Label458.Name = "Label458"
        Me.Label458.Size = New System.Drawing.Size(41, 12)
        Me.Label458.TabIndex = 16524
        Me.Label458.Text = "Label1"
        Me.Label458.Visible = False
        '
        'Label457
        '
        Me.Label457.AutoSize = True
        Me.Label457.Location = New System.Drawing.Point(-11, -9)
        Me.Label457.Margin = New System.Windows.Forms.Padding(0)
        Me.Label457.Name = "Label457"
        Me.Label457.Size = New System.Drawing.Size(41, 12)
        Me.Label457.TabIndex = 16523
        Me.Label457.Text = "Label1"
        Me.Label457.Visible = False
        '
        'Label456
        '
        Me.Label456.AutoSize = True
        Me.Label456.Location = New System.Drawing.Point(-11, -9)
        Me.Label456.Margin = New System.Windows.Forms.Padding(0)
        Me.Label456.Name = "Label456"
        Me.Label456.Size = New System.Drawing.Size(41, 12)
        Me.Label456.TabIndex = 16522
        Me.Label456.Text = "Label1"
        Me.Label456.Visible = False
        '
        'Label455
        '
        Me.Label455.AutoSize = True
        Me.Label455.Location = New System.Drawing.Point(-11, -9)
        Me.Label455.Margin = New System.Windows.Forms.Padding(0)
        Me.Label455.Name = "Label455"
        Me.Label455.Size = New System.Drawing.Size(41, 12)
        Me.Label455.TabIndex = 16521
        Me.Label455.Text = "Label1"
        Me.Label455.Visible = False
        '
        'Label454
        '
        Me.Label454.AutoSize = True
        Me.Label454.Location = New System.Drawing.Point(-11, -9)
        Me.Label454.Margin = New System.Windows.Forms.Padding(0)
        Me.Label454.Name = "Label454"
        Me.Label454.Size = New System.Drawing.Size(41, 12)
        Me.Label454.TabIndex = 16520
        Me.Label454.Text = "Label1"
        Me.Label454.Visible = False
        '
        'Label453
        '
        Me.Label453.AutoSize = True
        Me.Label453.Location = New System.Drawing.Point(-11, -9)
        Me.Label453.Margin = New System.Windows.Forms.Padding(0)
        Me.Label453.Name = "Label453"
        Me.Label453.Size = New System.Drawing.Size(41, 12)
        Me.Label453.TabIndex = 16519
        Me.Label453.Text = "Label1"
        Me.Label453.Visible = False
        '
        'Label452
        '
        Me.Label452.AutoSize = True
        Me.Label452.Location = New System.Drawing.Point(-11, -9)
        Me.Label452.Margin = New System.Windows.Forms.Padding(0)
        Me.Label452.Name = "Label452"
        Me.Label452.Size = New System.Drawing.Size(41, 12)
        Me.Label452.TabIndex = 16518
        Me.Label452.Text = "Label1"
        Me.Label452.Visible = False
        '
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(-11, -9)
        Me.Label451.Margin = New System.Windows.Forms.Padding(0)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(41, 12)
        Me.Label451.TabIndex = 16517
        Me.Label451.Text = "Label1"
        Me.Label451.Visible = False
        '
        'Label450
        '
        Me.Label450.AutoSize = True
        Me.Label450.Location = New System.Drawing.Point(-11, -9)
        Me.Label450.Margin = New System.Windows.Forms.Padding(0)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(41, 12)
        Me.Label450.TabIndex = 16516
        Me.Label450.Text = "Label1"
        Me.Label450.Visible = False
        '
        'Label439
        '
        Me.Label439.AutoSize = True
        Me.Label439.Location = New System.Drawing.Point(-11, -9)
        Me.Label439.Margin = New System.Windows.Forms.Padding(0)
        Me.Label439.Name = "Label439"
        Me.Label439.Size = New System.Drawing.Size(41, 12)
        Me.Label439.TabIndex = 16515
        Me.Label439.Text = "Label1"
        Me.Label439.Visible = False
        '
        'Label438
        '
        Me.Label438.AutoSize = True
        Me.Label438.Location = New System.Drawing.Point(-11, -9)
        Me.Label438.Margin = New System.Windows.Forms.Padding(0)
        Me.Label438.Name = "Label438"
        Me.Label438.Size = New System.Drawing.Size(41, 12)
        Me.Label438.TabIndex = 16514
        Me.Label438.Text = "Label1"
        Me.Label438.Visible = False
        '
        'Label437
        '
        Me.Label437.AutoSize = True
        Me.Label437.Location = New System.Drawing.Point(-11, -9)
        Me.Label437.Margin = New System.Windows.Forms.Padding(0)
        Me.Label437.Name = "Label437"
        Me.Label437.Size = New System.Drawing.Size(41, 12)
        Me.Label437.TabIndex = 16513
        Me.Label437.Text = "Label1"
        Me.Label437.Visible = False
        '
        'Label436
        '
        Me.Label436.AutoSize = True
        Me.Label436.Location = New System.Drawing.Point(-11, -9)
        Me.Label436.Margin = New System.Windows.Forms.Padding(0)
        Me.Label436.Name = "Label436"
        Me.Label436.Size = New System.Drawing.Size(41, 12)
        Me.Label436.TabIndex = 16512
        Me.Label436.Text = "Label1"
        Me.Label436.Visible = False
        '
        'Label435
        '
        Me.Label435.AutoSize = True
        Me.Label435.Location = New System.Drawing.Point(-11, -9)
        Me.Label435.Margin = New System.Windows.Forms.Padding(0)
        Me.Label435.Name = "Label435"
        Me.Label435.Size = New System.Drawing.Size(41, 12)
        Me.Label435.TabIndex = 16511
        Me.Label435.Text = "Label1"
        Me.Label435.Visible = False
        '
        'Label434
        '
        Me.Label434.AutoSize = True
        Me.Label434.Location = New System.Drawing.Point(-11, -9)
        Me.Label434.Margin = New System.Windows.Forms.Padding(0)
        Me.Label434.Name = "Label434"
        Me.Label434.Size = New System.Drawing.Size(41, 12)
        Me.Label434.TabIndex = 16510
        Me.Label434.Text = "Label1"
        Me.Label434.Visible = False
        '
        'Label433
        '
        Me.Label433.AutoSize = True
        Me.Label433.Location = New System.Drawing.Point(-11, -9)
        Me.Label433.Margin = New System.Windows.Forms.Padding(0)
        Me.Label433.Name = "Label433"
        Me.Label433.Size = New System.Drawing.Size(41, 12)
        Me.Label433.TabIndex = 16509
        Me.Label433.Text = "Label1"
        Me.Label433.Visible = False
        '
        'Label432
        '
        Me.Label432.AutoSize = True
        Me.Label432.Location = New System.Drawing.Point(-11, -9)
        Me.Label432.Margin = New System.Windows.Forms.Padding(0)
        Me.Label432.Name = "Label432"
        Me.Label432.Size = New System.Drawing.Size(41, 12)
        Me.Label432.TabIndex = 16508
        Me.Label432.Text = "Label1"
        Me.Label432.Visible = False
        '
        'Label431
        '
        Me.Label431.AutoSize = True
        Me.Label431.Location = New System.Drawing.Point(-11, -9)
        Me.Label431.Margin = New System.Windows.Forms.Padding(0)
        Me.Label431.Name = "Label431"
        Me.Label431.Size = New System.Drawing.Size(41, 12)
        Me.Label431.TabIndex = 16507
        Me.Label431.Text = "Label1"
        Me.Label431.Visible = False
        '
        'Label430
        '
        Me.Label430.AutoSize = True
        Me.Label430.Location = New System.Drawing.Point(-11, -9)
        Me.Label430.Margin = New System.Windows.Forms.Padding(0)
        Me.Label430.Name = "Label430"
        Me.Label430.Size = New System.Drawing.Size(41, 12)
        Me.Label430.TabIndex = 16506
        Me.Label430.Text = "Label1"
        Me.Label430.Visible = False
        '
        'Label429
        '
        Me.Label429.AutoSize = True
        Me.Label429.Location = New System.Drawing.Point(-11, -9)
        Me.Label429.Margin = New System.Windows.Forms.Padding(0)
        Me.Label429.Name = "Label429"
        Me.Label429.Size = New System.Drawing.Size(41, 12)
        Me.Label429.TabIndex = 16505
        Me.Label429.Text = "Label1"
        Me.Label429.Visible = False
        '
        'Label428
        '
        Me.Label428.AutoSize = True
        Me.Label428.Location = New System.Drawing.Point(-11, -9)
        Me.Label428.Margin = New System.Windows.Forms.Padding(0)
        Me.Label428.Name = "Label428"
        Me.Label428.Size = New System.Drawing.Size(41, 12)
        Me.Label428.TabIndex = 16504
        Me.Label428.Text = "Label1"
        Me.Label428.Visible = False
        '
        'Label427
        '
        Me.Label427.AutoSize = True
        Me.Label427.Location = New System.Drawing.Point(-11, -9)
        Me.Label427.Margin = New System.Windows.Forms.Padding(0)
        Me.Label427.Name = "Label427"
        Me.Label427.Size = New System.Drawing.Size(41, 12)
        Me.Label427.TabIndex = 16503
        Me.Label427.Text = "Label1"
        Me.Label427.Visible = False
        '
        'Label426
        '
        Me.Label426.AutoSize = True
        Me.Label426.Location = New System.Drawing.Point(-11, -9)
        Me.Label426.Margin = New System.Windows.Forms.Padding(0)
        Me.Label426.Name = "Label426"
        Me.Label426.Size = New System.Drawing.Size(41, 12)
        Me.Label426.TabIndex = 16502
        Me.Label426.Text = "Label1"
        Me.Label426.Visible = False
        '
        'Label422
        '
        Me.Label422.AutoSize = True
        Me.Label422.Location = New System.Drawing.Point(-11, -9)
        Me.Label422.Margin = New System.Windows.Forms.Padding(0)
        Me.Label422.Name = "Label422"
        Me.Label422.Size = New System.Drawing.Size(41, 12)
        Me.Label422.TabIndex = 16498
    End Sub

End Class
