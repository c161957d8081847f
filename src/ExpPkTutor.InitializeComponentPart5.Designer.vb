Partial Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows Form デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.Label143.Margin = New System.Windows.Forms.Padding(0)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(37, 12)
        Me.Label143.TabIndex = 16284
        Me.Label143.Text = "Label1"
        Me.Label143.Visible = False
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(679, 663)
        Me.Label142.Margin = New System.Windows.Forms.Padding(0)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(37, 12)
        Me.Label142.TabIndex = 16283
        Me.Label142.Text = "Label1"
        Me.Label142.Visible = False
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(671, 655)
        Me.Label141.Margin = New System.Windows.Forms.Padding(0)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(37, 12)
        Me.Label141.TabIndex = 16282
        Me.Label141.Text = "Label1"
        Me.Label141.Visible = False
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(663, 647)
        Me.Label140.Margin = New System.Windows.Forms.Padding(0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(37, 12)
        Me.Label140.TabIndex = 16281
        Me.Label140.Text = "Label1"
        Me.Label140.Visible = False
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(655, 639)
        Me.Label139.Margin = New System.Windows.Forms.Padding(0)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(37, 12)
        Me.Label139.TabIndex = 16280
        Me.Label139.Text = "Label1"
        Me.Label139.Visible = False
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(647, 631)
        Me.Label138.Margin = New System.Windows.Forms.Padding(0)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(37, 12)
        Me.Label138.TabIndex = 16279
        Me.Label138.Text = "Label1"
        Me.Label138.Visible = False
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(639, 623)
        Me.Label137.Margin = New System.Windows.Forms.Padding(0)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(37, 12)
        Me.Label137.TabIndex = 16278
        Me.Label137.Text = "Label1"
        Me.Label137.Visible = False
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(631, 615)
        Me.Label136.Margin = New System.Windows.Forms.Padding(0)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(37, 12)
        Me.Label136.TabIndex = 16277
        Me.Label136.Text = "Label1"
        Me.Label136.Visible = False
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(623, 607)
        Me.Label135.Margin = New System.Windows.Forms.Padding(0)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(37, 12)
        Me.Label135.TabIndex = 16276
        Me.Label135.Text = "Label1"
        Me.Label135.Visible = False
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(607, 591)
        Me.Label133.Margin = New System.Windows.Forms.Padding(0)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(37, 12)
        Me.Label133.TabIndex = 16274
        Me.Label133.Text = "Label1"
        Me.Label133.Visible = False
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(591, 575)
        Me.Label131.Margin = New System.Windows.Forms.Padding(0)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(37, 12)
        Me.Label131.TabIndex = 16272
        Me.Label131.Text = "Label1"
        Me.Label131.Visible = False
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(599, 583)
        Me.Label132.Margin = New System.Windows.Forms.Padding(0)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(37, 12)
        Me.Label132.TabIndex = 16273
        Me.Label132.Text = "Label1"
        Me.Label132.Visible = False
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(583, 567)
        Me.Label130.Margin = New System.Windows.Forms.Padding(0)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(37, 12)
        Me.Label130.TabIndex = 16271
        Me.Label130.Text = "Label1"
        Me.Label130.Visible = False
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(575, 559)
        Me.Label129.Margin = New System.Windows.Forms.Padding(0)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(37, 12)
        Me.Label129.TabIndex = 16270
        Me.Label129.Text = "Label1"
        Me.Label129.Visible = False
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(567, 551)
        Me.Label128.Margin = New System.Windows.Forms.Padding(0)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(37, 12)
        Me.Label128.TabIndex = 16269
        Me.Label128.Text = "Label1"
        Me.Label128.Visible = False
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(615, 599)
        Me.Label134.Margin = New System.Windows.Forms.Padding(0)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(37, 12)
        Me.Label134.TabIndex = 16275
        Me.Label134.Text = "Label1"
        Me.Label134.Visible = False
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(559, 543)
        Me.Label127.Margin = New System.Windows.Forms.Padding(0)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(37, 12)
        Me.Label127.TabIndex = 16268
        Me.Label127.Text = "Label1"
        Me.Label127.Visible = False
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(551, 535)
        Me.Label126.Margin = New System.Windows.Forms.Padding(0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(37, 12)
        Me.Label126.TabIndex = 16267
        Me.Label126.Text = "Label1"
        Me.Label126.Visible = False
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(543, 527)
        Me.Label125.Margin = New System.Windows.Forms.Padding(0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(37, 12)
        Me.Label125.TabIndex = 16266
        Me.Label125.Text = "Label1"
        Me.Label125.Visible = False
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(535, 519)
        Me.Label124.Margin = New System.Windows.Forms.Padding(0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(37, 12)
        Me.Label124.TabIndex = 16265
        Me.Label124.Text = "Label1"
        Me.Label124.Visible = False
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(527, 511)
        Me.Label123.Margin = New System.Windows.Forms.Padding(0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(37, 12)
        Me.Label123.TabIndex = 16264
        Me.Label123.Text = "Label1"
        Me.Label123.Visible = False
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(519, 503)
        Me.Label122.Margin = New System.Windows.Forms.Padding(0)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(37, 12)
        Me.Label122.TabIndex = 16263
        Me.Label122.Text = "Label1"
        Me.Label122.Visible = False
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(511, 495)
        Me.Label121.Margin = New System.Windows.Forms.Padding(0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(37, 12)
        Me.Label121.TabIndex = 16262
        Me.Label121.Text = "Label1"
        Me.Label121.Visible = False
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(503, 487)
        Me.Label120.Margin = New System.Windows.Forms.Padding(0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(37, 12)
        Me.Label120.TabIndex = 16261
        Me.Label120.Text = "Label1"
        Me.Label120.Visible = False
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(495, 479)
        Me.Label119.Margin = New System.Windows.Forms.Padding(0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(37, 12)
        Me.Label119.TabIndex = 16260
        Me.Label119.Text = "Label1"
        Me.Label119.Visible = False
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(487, 471)
        Me.Label118.Margin = New System.Windows.Forms.Padding(0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(37, 12)
        Me.Label118.TabIndex = 16259
        Me.Label118.Text = "Label1"
        Me.Label118.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(479, 463)
        Me.Label117.Margin = New System.Windows.Forms.Padding(0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(37, 12)
        Me.Label117.TabIndex = 16258
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(463, 447)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(37, 12)
        Me.Label115.TabIndex = 16256
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(455, 439)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(37, 12)
        Me.Label114.TabIndex = 16255
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(471, 455)
        Me.Label116.Margin = New System.Windows.Forms.Padding(0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(37, 12)
        Me.Label116.TabIndex = 16257
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(439, 423)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(37, 12)
        Me.Label112.TabIndex = 16253
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(431, 415)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(37, 12)
        Me.Label111.TabIndex = 16252
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(423, 407)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(37, 12)
        Me.Label110.TabIndex = 16251
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(415, 399)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 12)
        Me.Label19.TabIndex = 16250
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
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
        'Text8106
        '
        Me.Text8106.Location = New System.Drawing.Point(401, 387)
        Me.Text8106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8106.Name = "Text8106"
        Me.Text8106.Size = New System.Drawing.Size(58, 22)
        Me.Text8106.TabIndex = 16771
        Me.Text8106.Text = "TextBox1"
        Me.Text8106.Visible = False
        '
        'Text625
        '
        Me.Text625.Location = New System.Drawing.Point(385, 371)
        Me.Text625.Margin = New System.Windows.Forms.Padding(0)
        Me.Text625.Name = "Text625"
        Me.Text625.Size = New System.Drawing.Size(58, 22)
        Me.Text625.TabIndex = 16769
        Me.Text625.Text = "TextBox1"
        Me.Text625.Visible = False
        '
        'Text624
        '
        Me.Text624.Location = New System.Drawing.Point(377, 363)
        Me.Text624.Margin = New System.Windows.Forms.Padding(0)
        Me.Text624.Name = "Text624"
        Me.Text624.Size = New System.Drawing.Size(58, 22)
        Me.Text624.TabIndex = 16768
        Me.Text624.Text = "TextBox1"
        Me.Text624.Visible = False
        '
        'Text623
        '
        Me.Text623.Location = New System.Drawing.Point(369, 355)
        Me.Text623.Margin = New System.Windows.Forms.Padding(0)
        Me.Text623.Name = "Text623"
        Me.Text623.Size = New System.Drawing.Size(58, 22)
        Me.Text623.TabIndex = 16767
        Me.Text623.Text = "TextBox1"
        Me.Text623.Visible = False
        '
        'Text622
        '
        Me.Text622.Location = New System.Drawing.Point(361, 347)
        Me.Text622.Margin = New System.Windows.Forms.Padding(0)
        Me.Text622.Name = "Text622"
        Me.Text622.Size = New System.Drawing.Size(58, 22)
        Me.Text622.TabIndex = 16766
        Me.Text622.Text = "TextBox1"
        Me.Text622.Visible = False
        '
        'Text621
        '
        Me.Text621.Location = New System.Drawing.Point(353, 339)
        Me.Text621.Margin = New System.Windows.Forms.Padding(0)
        Me.Text621.Name = "Text621"
        Me.Text621.Size = New System.Drawing.Size(58, 22)
        Me.Text621.TabIndex = 16765
        Me.Text621.Text = "TextBox1"
        Me.Text621.Visible = False
        '
        'Text8105
        '
        Me.Text8105.Location = New System.Drawing.Point(393, 379)
        Me.Text8105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8105.Name = "Text8105"
        Me.Text8105.Size = New System.Drawing.Size(58, 22)
        Me.Text8105.TabIndex = 16770
        Me.Text8105.Text = "TextBox1"
        Me.Text8105.Visible = False
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(5, -9)
        Me.Text450.Margin = New System.Windows.Forms.Padding(0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(58, 22)
        Me.Text450.TabIndex = 16052
        Me.Text450.Text = "TextBox1"
        Me.Text450.Visible = False
        '
        'Text441
        '
        Me.Text441.Location = New System.Drawing.Point(662, 650)
        Me.Text441.Margin = New System.Windows.Forms.Padding(0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(58, 22)
        Me.Text441.TabIndex = 16043
        Me.Text441.Text = "TextBox1"
        Me.Text441.Visible = False
        '
        'Text440
        '
        Me.Text440.Location = New System.Drawing.Point(654, 642)
        Me.Text440.Margin = New System.Windows.Forms.Padding(0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(58, 22)
        Me.Text440.TabIndex = 16042
        Me.Text440.Text = "TextBox1"
        Me.Text440.Visible = False
        '
        'Text439
        '
        Me.Text439.Location = New System.Drawing.Point(646, 634)
        Me.Text439.Margin = New System.Windows.Forms.Padding(0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(58, 22)
        Me.Text439.TabIndex = 16041
        Me.Text439.Text = "TextBox1"
        Me.Text439.Visible = False
        '
        'Text438
        '
        Me.Text438.Location = New System.Drawing.Point(638, 626)
        Me.Text438.Margin = New System.Windows.Forms.Padding(0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(58, 22)
        Me.Text438.TabIndex = 16040
        Me.Text438.Text = "TextBox1"
        Me.Text438.Visible = False
        '
        'Text437
        '
        Me.Text437.Location = New System.Drawing.Point(630, 618)
        Me.Text437.Margin = New System.Windows.Forms.Padding(0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(58, 22)
        Me.Text437.TabIndex = 16039
        Me.Text437.Text = "TextBox1"
        Me.Text437.Visible = False
        '
        'Text436
        '
        Me.Text436.Location = New System.Drawing.Point(622, 610)
        Me.Text436.Margin = New System.Windows.Forms.Padding(0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(58, 22)
        Me.Text436.TabIndex = 16038
        Me.Text436.Text = "TextBox1"
        Me.Text436.Visible = False
        '
        'Text435
        '
        Me.Text435.Location = New System.Drawing.Point(614, 602)
        Me.Text435.Margin = New System.Windows.Forms.Padding(0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(58, 22)
        Me.Text435.TabIndex = 16037
        Me.Text435.Text = "TextBox1"
        Me.Text435.Visible = False
        '
        'Text434
        '
        Me.Text434.Location = New System.Drawing.Point(606, 594)
        Me.Text434.Margin = New System.Windows.Forms.Padding(0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(58, 22)
        Me.Text434.TabIndex = 16036
        Me.Text434.Text = "TextBox1"
        Me.Text434.Visible = False
        '
        'Text433
        '
        Me.Text433.Location = New System.Drawing.Point(598, 586)
        Me.Text433.Margin = New System.Windows.Forms.Padding(0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(58, 22)
        Me.Text433.TabIndex = 16035
        Me.Text433.Text = "TextBox1"
        Me.Text433.Visible = False
        '
        'Text432
        '
        Me.Text432.Location = New System.Drawing.Point(590, 578)
        Me.Text432.Margin = New System.Windows.Forms.Padding(0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(58, 22)
        Me.Text432.TabIndex = 16034
        Me.Text432.Text = "TextBox1"
        Me.Text432.Visible = False
        '
        'Text431
        '
        Me.Text431.Location = New System.Drawing.Point(582, 570)
        Me.Text431.Margin = New System.Windows.Forms.Padding(0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(58, 22)
        Me.Text431.TabIndex = 16033
        Me.Text431.Text = "TextBox1"
        Me.Text431.Visible = False
        '
        'Text430
        '
        Me.Text430.Location = New System.Drawing.Point(574, 562)
        Me.Text430.Margin = New System.Windows.Forms.Padding(0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(58, 22)
        Me.Text430.TabIndex = 16032
        Me.Text430.Text = "TextBox1"
        Me.Text430.Visible = False
        '
        'Text429
        '
        Me.Text429.Location = New System.Drawing.Point(566, 554)
        Me.Text429.Margin = New System.Windows.Forms.Padding(0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(58, 22)
        Me.Text429.TabIndex = 16031
        Me.Text429.Text = "TextBox1"
        Me.Text429.Visible = False
        '
        'Text428
        '
        Me.Text428.Location = New System.Drawing.Point(558, 546)
        Me.Text428.Margin = New System.Windows.Forms.Padding(0)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(58, 22)
        Me.Text428.TabIndex = 16030
        Me.Text428.Text = "TextBox1"
        Me.Text428.Visible = False
        '
        'Text427
        '
        Me.Text427.Location = New System.Drawing.Point(550, 538)
        Me.Text427.Margin = New System.Windows.Forms.Padding(0)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(58, 22)
        Me.Text427.TabIndex = 16029
        Me.Text427.Text = "TextBox1"
        Me.Text427.Visible = False
        '
        'Text426
        '
        Me.Text426.Location = New System.Drawing.Point(542, 530)
        Me.Text426.Margin = New System.Windows.Forms.Padding(0)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(58, 22)
        Me.Text426.TabIndex = 16028
        Me.Text426.Text = "TextBox1"
        Me.Text426.Visible = False
        '
        'Text425
        '
        Me.Text425.Location = New System.Drawing.Point(534, 522)
        Me.Text425.Margin = New System.Windows.Forms.Padding(0)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(58, 22)
        Me.Text425.TabIndex = 16027
        Me.Text425.Text = "TextBox1"
        Me.Text425.Visible = False
        '
        'Text424
        '
        Me.Text424.Location = New System.Drawing.Point(526, 514)
        Me.Text424.Margin = New System.Windows.Forms.Padding(0)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(58, 22)
        Me.Text424.TabIndex = 16026
        Me.Text424.Text = "TextBox1"
        Me.Text424.Visible = False
        '
        'Text423
        '
        Me.Text423.Location = New System.Drawing.Point(518, 506)
        Me.Text423.Margin = New System.Windows.Forms.Padding(0)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(58, 22)
        Me.Text423.TabIndex = 16025
        Me.Text423.Text = "TextBox1"
        Me.Text423.Visible = False
        '
        'Text422
        '
        Me.Text422.Location = New System.Drawing.Point(510, 498)
        Me.Text422.Margin = New System.Windows.Forms.Padding(0)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(58, 22)
        Me.Text422.TabIndex = 16024
        Me.Text422.Text = "TextBox1"
        Me.Text422.Visible = False
        '
        'Text421
        '
        Me.Text421.Location = New System.Drawing.Point(502, 490)
        Me.Text421.Margin = New System.Windows.Forms.Padding(0)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(58, 22)
        Me.Text421.TabIndex = 16023
        Me.Text421.Text = "TextBox1"
        Me.Text421.Visible = False
        '
        'Text420
        '
        Me.Text420.Location = New System.Drawing.Point(494, 482)
        Me.Text420.Margin = New System.Windows.Forms.Padding(0)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(58, 22)
        Me.Text420.TabIndex = 16022
        Me.Text420.Text = "TextBox1"
        Me.Text420.Visible = False
        '
        'Text419
        '
        Me.Text419.Location = New System.Drawing.Point(486, 474)
        Me.Text419.Margin = New System.Windows.Forms.Padding(0)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(58, 22)
        Me.Text419.TabIndex = 16021
        Me.Text419.Text = "TextBox1"
        Me.Text419.Visible = False
        '
        'Text418
        '
        Me.Text418.Location = New System.Drawing.Point(478, 466)
        Me.Text418.Margin = New System.Windows.Forms.Padding(0)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(58, 22)
        Me.Text418.TabIndex = 16020
        Me.Text418.Text = "TextBox1"
        Me.Text418.Visible = False
        '
        'Text417
        '
        Me.Text417.Location = New System.Drawing.Point(470, 458)
        Me.Text417.Margin = New System.Windows.Forms.Padding(0)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(58, 22)
        Me.Text417.TabIndex = 16019
        Me.Text417.Text = "TextBox1"
        Me.Text417.Visible = False
        '
        'Text416
        '
        Me.Text416.Location = New System.Drawing.Point(462, 450)
        Me.Text416.Margin = New System.Windows.Forms.Padding(0)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(58, 22)
        Me.Text416.TabIndex = 16018
        Me.Text416.Text = "TextBox1"
        Me.Text416.Visible = False
        '
        'Text415
        '
        Me.Text415.Location = New System.Drawing.Point(454, 442)
        Me.Text415.Margin = New System.Windows.Forms.Padding(0)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(58, 22)
        Me.Text415.TabIndex = 16017
        Me.Text415.Text = "TextBox1"
        Me.Text415.Visible = False
        '
        'Text414
        '
        Me.Text414.Location = New System.Drawing.Point(446, 434)
        Me.Text414.Margin = New System.Windows.Forms.Padding(0)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(58, 22)
        Me.Text414.TabIndex = 16016
        Me.Text414.Text = "TextBox1"
        Me.Text414.Visible = False
        '
        'Text413
        '
        Me.Text413.Location = New System.Drawing.Point(438, 426)
        Me.Text413.Margin = New System.Windows.Forms.Padding(0)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(58, 22)
        Me.Text413.TabIndex = 16015
        Me.Text413.Text = "TextBox1"
        Me.Text413.Visible = False
        '
        'Text412
        '
        Me.Text412.Location = New System.Drawing.Point(430, 418)
        Me.Text412.Margin = New System.Windows.Forms.Padding(0)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(58, 22)
        Me.Text412.TabIndex = 16014
        Me.Text412.Text = "TextBox1"
        Me.Text412.Visible = False
        '
        'Text411
        '
        Me.Text411.Location = New System.Drawing.Point(422, 410)
        Me.Text411.Margin = New System.Windows.Forms.Padding(0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(58, 22)
        Me.Text411.TabIndex = 16013
        Me.Text411.Text = "TextBox1"
        Me.Text411.Visible = False
        '
        'Text410
        '
        Me.Text410.Location = New System.Drawing.Point(414, 402)
        Me.Text410.Margin = New System.Windows.Forms.Padding(0)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(58, 22)
        Me.Text410.TabIndex = 16012
        Me.Text410.Text = "TextBox1"
        Me.Text410.Visible = False
        '
        'Text49
        '
        Me.Text49.Location = New System.Drawing.Point(406, 394)
        Me.Text49.Margin = New System.Windows.Forms.Padding(0)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(58, 22)
        Me.Text49.TabIndex = 16011
        Me.Text49.Text = "TextBox1"
        Me.Text49.Visible = False
        '
        'Text48
        '
        Me.Text48.Location = New System.Drawing.Point(398, 386)
        Me.Text48.Margin = New System.Windows.Forms.Padding(0)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(58, 22)
        Me.Text48.TabIndex = 16010
        Me.Text48.Text = "TextBox1"
        Me.Text48.Visible = False
        '
        'Text47
        '
        Me.Text47.Location = New System.Drawing.Point(390, 378)
        Me.Text47.Margin = New System.Windows.Forms.Padding(0)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(58, 22)
        Me.Text47.TabIndex = 16009
        Me.Text47.Text = "TextBox1"
        Me.Text47.Visible = False
        '
        'Text46
        '
        Me.Text46.Location = New System.Drawing.Point(382, 370)
        Me.Text46.Margin = New System.Windows.Forms.Padding(0)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(58, 22)
        Me.Text46.TabIndex = 16008
        Me.Text46.Text = "TextBox1"
        Me.Text46.Visible = False
        '
        'Text45
        '
        Me.Text45.Location = New System.Drawing.Point(374, 362)
        Me.Text45.Margin = New System.Windows.Forms.Padding(0)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(58, 22)
        Me.Text45.TabIndex = 16007
        Me.Text45.Text = "TextBox1"
        Me.Text45.Visible = False
        '
        'Text44
        '
        Me.Text44.Location = New System.Drawing.Point(366, 354)
        Me.Text44.Margin = New System.Windows.Forms.Padding(0)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(58, 22)
        Me.Text44.TabIndex = 16006
        Me.Text44.Text = "TextBox1"
        Me.Text44.Visible = False
        '
        'Text43
        '
        Me.Text43.Location = New System.Drawing.Point(358, 346)
        Me.Text43.Margin = New System.Windows.Forms.Padding(0)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(58, 22)
        Me.Text43.TabIndex = 16005
        Me.Text43.Text = "TextBox1"
        Me.Text43.Visible = False
        '
        'Text42
        '
        Me.Text42.Location = New System.Drawing.Point(350, 338)
        Me.Text42.Margin = New System.Windows.Forms.Padding(0)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(58, 22)
        Me.Text42.TabIndex = 16004
        Me.Text42.Text = "TextBox1"
        Me.Text42.Visible = False
        '
        'Text41
        '
        Me.Text41.Location = New System.Drawing.Point(342, 330)
        Me.Text41.Margin = New System.Windows.Forms.Padding(0)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(58, 22)
        Me.Text41.TabIndex = 16003
        Me.Text41.Text = "Text41"
        Me.Text41.Visible = False
        '
        'Text40
        '
        Me.Text40.Location = New System.Drawing.Point(453, 213)
        Me.Text40.Margin = New System.Windows.Forms.Padding(0)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(58, 22)
        Me.Text40.TabIndex = 16002
        Me.Text40.Text = "Text40"
        Me.Text40.Visible = False
        '
        'Text340
        '
        Me.Text340.Location = New System.Drawing.Point(654, 642)
        Me.Text340.Margin = New System.Windows.Forms.Padding(0)
        Me.Text340.Name = "Text340"
        Me.Text340.Size = New System.Drawing.Size(59, 22)
        Me.Text340.TabIndex = 16001
        Me.Text340.Text = "TextBox1"
        Me.Text340.Visible = False
        '
        'Text339
        '
        Me.Text339.Location = New System.Drawing.Point(646, 634)
        Me.Text339.Margin = New System.Windows.Forms.Padding(0)
        Me.Text339.Name = "Text339"
        Me.Text339.Size = New System.Drawing.Size(59, 22)
        Me.Text339.TabIndex = 16000
        Me.Text339.Text = "TextBox1"
        Me.Text339.Visible = False
        '
        'Text338
        '
        Me.Text338.Location = New System.Drawing.Point(638, 626)
        Me.Text338.Margin = New System.Windows.Forms.Padding(0)
        Me.Text338.Name = "Text338"
        Me.Text338.Size = New System.Drawing.Size(59, 22)
        Me.Text338.TabIndex = 15999
        Me.Text338.Text = "TextBox1"
        Me.Text338.Visible = False
        '
        'Text337
        '
        Me.Text337.Location = New System.Drawing.Point(630, 618)
        Me.Text337.Margin = New System.Windows.Forms.Padding(0)
        Me.Text337.Name = "Text337"
        Me.Text337.Size = New System.Drawing.Size(59, 22)
        Me.Text337.TabIndex = 15998
        Me.Text337.Text = "TextBox1"
        Me.Text337.Visible = False
        '
        'Text336
        '
        Me.Text336.Location = New System.Drawing.Point(622, 610)
        Me.Text336.Margin = New System.Windows.Forms.Padding(0)
        Me.Text336.Name = "Text336"
        Me.Text336.Size = New System.Drawing.Size(59, 22)
        Me.Text336.TabIndex = 15997
        Me.Text336.Text = "TextBox1"
        Me.Text336.Visible = False
        '
        'Text335
        '
        Me.Text335.Location = New System.Drawing.Point(614, 602)
        Me.Text335.Margin = New System.Windows.Forms.Padding(0)
        Me.Text335.Name = "Text335"
        Me.Text335.Size = New System.Drawing.Size(59, 22)
        Me.Text335.TabIndex = 15996
        Me.Text335.Text = "TextBox1"
        Me.Text335.Visible = False
        '
        'Text334
        '
        Me.Text334.Location = New System.Drawing.Point(606, 594)
        Me.Text334.Margin = New System.Windows.Forms.Padding(0)
        Me.Text334.Name = "Text334"
        Me.Text334.Size = New System.Drawing.Size(59, 22)
        Me.Text334.TabIndex = 15995
        Me.Text334.Text = "TextBox1"
        Me.Text334.Visible = False
        '
        'Text333
        '
        Me.Text333.Location = New System.Drawing.Point(598, 586)
        Me.Text333.Margin = New System.Windows.Forms.Padding(0)
        Me.Text333.Name = "Text333"
        Me.Text333.Size = New System.Drawing.Size(59, 22)
        Me.Text333.TabIndex = 15994
        Me.Text333.Text = "TextBox1"
        Me.Text333.Visible = False
        '
        'Text332
        '
        Me.Text332.Location = New System.Drawing.Point(590, 578)
        Me.Text332.Margin = New System.Windows.Forms.Padding(0)
        Me.Text332.Name = "Text332"
        Me.Text332.Size = New System.Drawing.Size(59, 22)
        Me.Text332.TabIndex = 15993
        Me.Text332.Text = "TextBox1"
        Me.Text332.Visible = False
        '
        'Text331
        '
        Me.Text331.Location = New System.Drawing.Point(582, 570)
        Me.Text331.Margin = New System.Windows.Forms.Padding(0)
        Me.Text331.Name = "Text331"
        Me.Text331.Size = New System.Drawing.Size(59, 22)
        Me.Text331.TabIndex = 15992
        Me.Text331.Text = "TextBox1"
        Me.Text331.Visible = False
        '
        'Text330
        '
        Me.Text330.Location = New System.Drawing.Point(574, 562)
        Me.Text330.Margin = New System.Windows.Forms.Padding(0)
        Me.Text330.Name = "Text330"
        Me.Text330.Size = New System.Drawing.Size(59, 22)
        Me.Text330.TabIndex = 15991
        Me.Text330.Text = "TextBox1"
        Me.Text330.Visible = False
        '
        'Text329
        '
        Me.Text329.Location = New System.Drawing.Point(566, 554)
        Me.Text329.Margin = New System.Windows.Forms.Padding(0)
        Me.Text329.Name = "Text329"
        Me.Text329.Size = New System.Drawing.Size(59, 22)
        Me.Text329.TabIndex = 15990
        Me.Text329.Text = "TextBox1"
        Me.Text329.Visible = False
        '
        'Text328
        '
        Me.Text328.Location = New System.Drawing.Point(558, 546)
        Me.Text328.Margin = New System.Windows.Forms.Padding(0)
        Me.Text328.Name = "Text328"
        Me.Text328.Size = New System.Drawing.Size(59, 22)
        Me.Text328.TabIndex = 15989
        Me.Text328.Text = "TextBox1"
        Me.Text328.Visible = False
        '
        'Text327
        '
        Me.Text327.Location = New System.Drawing.Point(550, 538)
        Me.Text327.Margin = New System.Windows.Forms.Padding(0)
        Me.Text327.Name = "Text327"
        Me.Text327.Size = New System.Drawing.Size(59, 22)
        Me.Text327.TabIndex = 15988
        Me.Text327.Text = "TextBox1"
        Me.Text327.Visible = False
        '
        'Text326
        '
        Me.Text326.Location = New System.Drawing.Point(542, 530)
        Me.Text326.Margin = New System.Windows.Forms.Padding(0)
        Me.Text326.Name = "Text326"
        Me.Text326.Size = New System.Drawing.Size(59, 22)
        Me.Text326.TabIndex = 15987
        Me.Text326.Text = "TextBox1"
        Me.Text326.Visible = False
        '
        'Text325
        '
        Me.Text325.Location = New System.Drawing.Point(534, 522)
        Me.Text325.Margin = New System.Windows.Forms.Padding(0)
        Me.Text325.Name = "Text325"
        Me.Text325.Size = New System.Drawing.Size(59, 22)
        Me.Text325.TabIndex = 15986
        Me.Text325.Text = "TextBox1"
        Me.Text325.Visible = False
        '
        'Text324
        '
        Me.Text324.Location = New System.Drawing.Point(526, 514)
        Me.Text324.Margin = New System.Windows.Forms.Padding(0)
        Me.Text324.Name = "Text324"
        Me.Text324.Size = New System.Drawing.Size(59, 22)
        Me.Text324.TabIndex = 15985
        Me.Text324.Text = "TextBox1"
        Me.Text324.Visible = False
        '
        'Text323
        '
        Me.Text323.Location = New System.Drawing.Point(518, 506)
        Me.Text323.Margin = New System.Windows.Forms.Padding(0)
        Me.Text323.Name = "Text323"
        Me.Text323.Size = New System.Drawing.Size(59, 22)
        Me.Text323.TabIndex = 15984
        Me.Text323.Text = "TextBox1"
        Me.Text323.Visible = False
        '
        'Text322
        '
        Me.Text322.Location = New System.Drawing.Point(510, 498)
        Me.Text322.Margin = New System.Windows.Forms.Padding(0)
        Me.Text322.Name = "Text322"
        Me.Text322.Size = New System.Drawing.Size(59, 22)
        Me.Text322.TabIndex = 15983
        Me.Text322.Text = "TextBox1"
        Me.Text322.Visible = False
        '
        'Text321
        '
        Me.Text321.Location = New System.Drawing.Point(502, 490)
        Me.Text321.Margin = New System.Windows.Forms.Padding(0)
        Me.Text321.Name = "Text321"
        Me.Text321.Size = New System.Drawing.Size(59, 22)
        Me.Text321.TabIndex = 15982
        Me.Text321.Text = "TextBox1"
        Me.Text321.Visible = False
        '
        'Text320
        '
        Me.Text320.Location = New System.Drawing.Point(494, 482)
        Me.Text320.Margin = New System.Windows.Forms.Padding(0)
        Me.Text320.Name = "Text320"
        Me.Text320.Size = New System.Drawing.Size(59, 22)
        Me.Text320.TabIndex = 15981
        Me.Text320.Text = "TextBox1"
        Me.Text320.Visible = False
        '
        'Text319
        '
        Me.Text319.Location = New System.Drawing.Point(486, 474)
        Me.Text319.Margin = New System.Windows.Forms.Padding(0)
        Me.Text319.Name = "Text319"
        Me.Text319.Size = New System.Drawing.Size(59, 22)
        Me.Text319.TabIndex = 15980
        Me.Text319.Text = "TextBox1"
        Me.Text319.Visible = False
        '
        'Text318
        '
        Me.Text318.Location = New System.Drawing.Point(478, 466)
        Me.Text318.Margin = New System.Windows.Forms.Padding(0)
        Me.Text318.Name = "Text318"
        Me.Text318.Size = New System.Drawing.Size(59, 22)
        Me.Text318.TabIndex = 15979
        Me.Text318.Text = "TextBox1"
        Me.Text318.Visible = False
        '
        'Text317
        '
        Me.Text317.Location = New System.Drawing.Point(470, 458)
        Me.Text317.Margin = New System.Windows.Forms.Padding(0)
        Me.Text317.Name = "Text317"
        Me.Text317.Size = New System.Drawing.Size(59, 22)
        Me.Text317.TabIndex = 15978
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text316
        '
        Me.Text316.Location = New System.Drawing.Point(462, 450)
        Me.Text316.Margin = New System.Windows.Forms.Padding(0)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(59, 22)
        Me.Text316.TabIndex = 15977
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text315
        '
        Me.Text315.Location = New System.Drawing.Point(454, 442)
        Me.Text315.Margin = New System.Windows.Forms.Padding(0)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(59, 22)
        Me.Text315.TabIndex = 15976
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        '
        'Text314
        '
        Me.Text314.Location = New System.Drawing.Point(446, 434)
        Me.Text314.Margin = New System.Windows.Forms.Padding(0)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(59, 22)
        Me.Text314.TabIndex = 15975
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        '
        'Text313
        '
        Me.Text313.Location = New System.Drawing.Point(438, 426)
        Me.Text313.Margin = New System.Windows.Forms.Padding(0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(59, 22)
        Me.Text313.TabIndex = 15974
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        '
        'Text312
        '
        Me.Text312.Location = New System.Drawing.Point(430, 418)
        Me.Text312.Margin = New System.Windows.Forms.Padding(0)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(59, 22)
        Me.Text312.TabIndex = 15973
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        '
        'Text311
        '
        Me.Text311.Location = New System.Drawing.Point(422, 410)
        Me.Text311.Margin = New System.Windows.Forms.Padding(0)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(59, 22)
        Me.Text311.TabIndex = 15972
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        '
        'Text310
        '
        Me.Text310.Location = New System.Drawing.Point(414, 402)
        Me.Text310.Margin = New System.Windows.Forms.Padding(0)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(59, 22)
        Me.Text310.TabIndex = 15971
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        '
        'Text39
        '
        Me.Text39.Location = New System.Drawing.Point(406, 394)
        Me.Text39.Margin = New System.Windows.Forms.Padding(0)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(59, 22)
        Me.Text39.TabIndex = 15970
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        '
        'Text38
        '
        Me.Text38.Location = New System.Drawing.Point(398, 386)
        Me.Text38.Margin = New System.Windows.Forms.Padding(0)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(59, 22)
        Me.Text38.TabIndex = 15969
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        '
        'Text37
        '
        Me.Text37.Location = New System.Drawing.Point(390, 378)
        Me.Text37.Margin = New System.Windows.Forms.Padding(0)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(59, 22)
        Me.Text37.TabIndex = 15968
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        '
        'Text36
        '
        Me.Text36.Location = New System.Drawing.Point(382, 370)
        Me.Text36.Margin = New System.Windows.Forms.Padding(0)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(59, 22)
        Me.Text36.TabIndex = 15967
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        '
        'Text35
        '
        Me.Text35.Location = New System.Drawing.Point(374, 362)
        Me.Text35.Margin = New System.Windows.Forms.Padding(0)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(59, 22)
        Me.Text35.TabIndex = 15966
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        '
        'Text34
        '
        Me.Text34.Location = New System.Drawing.Point(366, 354)
        Me.Text34.Margin = New System.Windows.Forms.Padding(0)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(59, 22)
        Me.Text34.TabIndex = 15965
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        '
        'Text33
        '
        Me.Text33.Location = New System.Drawing.Point(358, 346)
        Me.Text33.Margin = New System.Windows.Forms.Padding(0)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(59, 22)
        Me.Text33.TabIndex = 15964
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        '
        'Text32
        '
        Me.Text32.Location = New System.Drawing.Point(350, 338)
        Me.Text32.Margin = New System.Windows.Forms.Padding(0)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(59, 22)
        Me.Text32.TabIndex = 15963
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        '
        'Text31
        '
        Me.Text31.Location = New System.Drawing.Point(342, 330)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 15962
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text30
        '
        Me.Text30.Location = New System.Drawing.Point(454, 191)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 15961
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(5, -9)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 15960
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(-3, -17)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 15959
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(-11, -25)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 15958
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(709, 698)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 15957
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(701, 690)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 15956
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(693, 682)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 15955
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(685, 674)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 15954
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(677, 666)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 15953
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(669, 658)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 15952
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(661, 650)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 15951
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(653, 642)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 15950
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(645, 634)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 15949
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(637, 626)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 15948
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(629, 618)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 15947
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(621, 610)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 15946
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(613, 602)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 15945
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(605, 594)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 15944
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(597, 586)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 15943
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(589, 578)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 15942
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(581, 570)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 15941
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(573, 562)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 15940
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(565, 554)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 15939
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(557, 546)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 15938
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(549, 538)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 15937
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(541, 530)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 15936
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(533, 522)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 15935
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(525, 514)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 15934
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(517, 506)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 15933
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(509, 498)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 15932
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(501, 490)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 15931
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(493, 482)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 15930
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(485, 474)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 15929
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(477, 466)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 15928
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(469, 458)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 15927
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(461, 450)
        Me.Text216.Margin = New System.Windows.Forms.Padding(0)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(60, 22)
        Me.Text216.TabIndex = 15926
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(429, 418)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(60, 22)
        Me.Text212.TabIndex = 15922
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(421, 410)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(60, 22)
        Me.Text211.TabIndex = 15921
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(413, 402)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(60, 22)
        Me.Text210.TabIndex = 15920
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(405, 394)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(60, 22)
        Me.Text29.TabIndex = 15919
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(397, 386)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(60, 22)
        Me.Text28.TabIndex = 15918
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Text215
        '
        Me.Text215.Location = New System.Drawing.Point(453, 442)
        Me.Text215.Margin = New System.Windows.Forms.Padding(0)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(60, 22)
        Me.Text215.TabIndex = 15925
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(445, 434)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(60, 22)
        Me.Text214.TabIndex = 15924
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(437, 426)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(60, 22)
        Me.Text213.TabIndex = 15923
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(389, 378)
        Me.Text27.Margin = New System.Windows.Forms.Padding(0)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(60, 22)
        Me.Text27.TabIndex = 15917
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(381, 370)
        Me.Text26.Margin = New System.Windows.Forms.Padding(0)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(60, 22)
        Me.Text26.TabIndex = 15916
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(373, 362)
        Me.Text25.Margin = New System.Windows.Forms.Padding(0)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(60, 22)
        Me.Text25.TabIndex = 15915
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(365, 354)
        Me.Text24.Margin = New System.Windows.Forms.Padding(0)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(60, 22)
        Me.Text24.TabIndex = 15914
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(357, 346)
        Me.Text23.Margin = New System.Windows.Forms.Padding(0)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(60, 22)
        Me.Text23.TabIndex = 15913
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(349, 338)
        Me.Text22.Margin = New System.Windows.Forms.Padding(0)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(60, 22)
        Me.Text22.TabIndex = 15912
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(341, 330)
        Me.Text21.Margin = New System.Windows.Forms.Padding(0)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(60, 22)
        Me.Text21.TabIndex = 15911
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(451, 170)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(60, 22)
        Me.Text20.TabIndex = 15910
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Text1110
        '
        Me.Text1110.Location = New System.Drawing.Point(485, 471)
        Me.Text1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1110.Name = "Text1110"
        Me.Text1110.Size = New System.Drawing.Size(56, 22)
        Me.Text1110.TabIndex = 15909
        Me.Text1110.Text = "TextBox1"
        Me.Text1110.Visible = False
        '
        'Text1109
        '
        Me.Text1109.Location = New System.Drawing.Point(477, 463)
        Me.Text1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1109.Name = "Text1109"
        Me.Text1109.Size = New System.Drawing.Size(56, 22)
        Me.Text1109.TabIndex = 15908
        Me.Text1109.Text = "TextBox1"
        Me.Text1109.Visible = False
        '
        'Text1108
        '
        Me.Text1108.Location = New System.Drawing.Point(469, 455)
        Me.Text1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1108.Name = "Text1108"
        Me.Text1108.Size = New System.Drawing.Size(56, 22)
        Me.Text1108.TabIndex = 15907
        Me.Text1108.Text = "TextBox1"
        Me.Text1108.Visible = False
        '
        'Text1107
        '
        Me.Text1107.Location = New System.Drawing.Point(461, 447)
        Me.Text1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1107.Name = "Text1107"
        Me.Text1107.Size = New System.Drawing.Size(56, 22)
        Me.Text1107.TabIndex = 15906
        Me.Text1107.Text = "TextBox1"
        Me.Text1107.Visible = False
        '
        'Text1106
        '
        Me.Text1106.Location = New System.Drawing.Point(453, 439)
        Me.Text1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1106.Name = "Text1106"
        Me.Text1106.Size = New System.Drawing.Size(56, 22)
        Me.Text1106.TabIndex = 15905
        Me.Text1106.Text = "TextBox1"
        Me.Text1106.Visible = False
        '
        'Text1105
        '
        Me.Text1105.Location = New System.Drawing.Point(445, 431)
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 15904
    End Sub

End Class
