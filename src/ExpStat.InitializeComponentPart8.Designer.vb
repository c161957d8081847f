Partial Class ExpStat
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Me.Label169.Margin = New System.Windows.Forms.Padding(0)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(41, 12)
        Me.Label169.TabIndex = 16395
        Me.Label169.Text = "Label1"
        Me.Label169.Visible = False
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(157, 159)
        Me.Label168.Margin = New System.Windows.Forms.Padding(0)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(41, 12)
        Me.Label168.TabIndex = 16394
        Me.Label168.Text = "Label1"
        Me.Label168.Visible = False
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(149, 151)
        Me.Label167.Margin = New System.Windows.Forms.Padding(0)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(41, 12)
        Me.Label167.TabIndex = 16393
        Me.Label167.Text = "Label1"
        Me.Label167.Visible = False
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(141, 143)
        Me.Label166.Margin = New System.Windows.Forms.Padding(0)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(41, 12)
        Me.Label166.TabIndex = 16392
        Me.Label166.Text = "Label1"
        Me.Label166.Visible = False
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(133, 135)
        Me.Label165.Margin = New System.Windows.Forms.Padding(0)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(41, 12)
        Me.Label165.TabIndex = 16391
        Me.Label165.Text = "Label1"
        Me.Label165.Visible = False
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(125, 127)
        Me.Label164.Margin = New System.Windows.Forms.Padding(0)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(41, 12)
        Me.Label164.TabIndex = 16390
        Me.Label164.Text = "Label1"
        Me.Label164.Visible = False
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(117, 119)
        Me.Label163.Margin = New System.Windows.Forms.Padding(0)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(41, 12)
        Me.Label163.TabIndex = 16389
        Me.Label163.Text = "Label1"
        Me.Label163.Visible = False
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(109, 111)
        Me.Label162.Margin = New System.Windows.Forms.Padding(0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(41, 12)
        Me.Label162.TabIndex = 16388
        Me.Label162.Text = "Label1"
        Me.Label162.Visible = False
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(101, 103)
        Me.Label161.Margin = New System.Windows.Forms.Padding(0)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(41, 12)
        Me.Label161.TabIndex = 16387
        Me.Label161.Text = "Label1"
        Me.Label161.Visible = False
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(93, 95)
        Me.Label160.Margin = New System.Windows.Forms.Padding(0)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(41, 12)
        Me.Label160.TabIndex = 16386
        Me.Label160.Text = "Label1"
        Me.Label160.Visible = False
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(85, 87)
        Me.Label159.Margin = New System.Windows.Forms.Padding(0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(41, 12)
        Me.Label159.TabIndex = 16385
        Me.Label159.Text = "Label1"
        Me.Label159.Visible = False
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(77, 79)
        Me.Label158.Margin = New System.Windows.Forms.Padding(0)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(41, 12)
        Me.Label158.TabIndex = 16384
        Me.Label158.Text = "Label1"
        Me.Label158.Visible = False
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(69, 71)
        Me.Label157.Margin = New System.Windows.Forms.Padding(0)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(41, 12)
        Me.Label157.TabIndex = 16383
        Me.Label157.Text = "Label1"
        Me.Label157.Visible = False
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(61, 63)
        Me.Label156.Margin = New System.Windows.Forms.Padding(0)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(41, 12)
        Me.Label156.TabIndex = 16382
        Me.Label156.Text = "Label1"
        Me.Label156.Visible = False
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(53, 55)
        Me.Label155.Margin = New System.Windows.Forms.Padding(0)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(41, 12)
        Me.Label155.TabIndex = 16381
        Me.Label155.Text = "Label1"
        Me.Label155.Visible = False
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(45, 47)
        Me.Label154.Margin = New System.Windows.Forms.Padding(0)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(41, 12)
        Me.Label154.TabIndex = 16380
        Me.Label154.Text = "Label1"
        Me.Label154.Visible = False
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(37, 39)
        Me.Label153.Margin = New System.Windows.Forms.Padding(0)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(41, 12)
        Me.Label153.TabIndex = 16379
        Me.Label153.Text = "Label1"
        Me.Label153.Visible = False
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(29, 31)
        Me.Label152.Margin = New System.Windows.Forms.Padding(0)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(41, 12)
        Me.Label152.TabIndex = 16378
        Me.Label152.Text = "Label1"
        Me.Label152.Visible = False
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(21, 23)
        Me.Label151.Margin = New System.Windows.Forms.Padding(0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(41, 12)
        Me.Label151.TabIndex = 16377
        Me.Label151.Text = "Label1"
        Me.Label151.Visible = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(5, 7)
        Me.Label149.Margin = New System.Windows.Forms.Padding(0)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(41, 12)
        Me.Label149.TabIndex = 16375
        Me.Label149.Text = "Label1"
        Me.Label149.Visible = False
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(-3, -1)
        Me.Label148.Margin = New System.Windows.Forms.Padding(0)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(41, 12)
        Me.Label148.TabIndex = 16374
        Me.Label148.Text = "Label1"
        Me.Label148.Visible = False
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(-11, -9)
        Me.Label147.Margin = New System.Windows.Forms.Padding(0)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(41, 12)
        Me.Label147.TabIndex = 16373
        Me.Label147.Text = "Label1"
        Me.Label147.Visible = False
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(711, 711)
        Me.Label146.Margin = New System.Windows.Forms.Padding(0)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(41, 12)
        Me.Label146.TabIndex = 16372
        Me.Label146.Text = "Label1"
        Me.Label146.Visible = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(13, 15)
        Me.Label150.Margin = New System.Windows.Forms.Padding(0)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(41, 12)
        Me.Label150.TabIndex = 16376
        Me.Label150.Text = "Label1"
        Me.Label150.Visible = False
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(703, 703)
        Me.Label145.Margin = New System.Windows.Forms.Padding(0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(41, 12)
        Me.Label145.TabIndex = 16371
        Me.Label145.Text = "Label1"
        Me.Label145.Visible = False
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(695, 695)
        Me.Label144.Margin = New System.Windows.Forms.Padding(0)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(41, 12)
        Me.Label144.TabIndex = 16370
        Me.Label144.Text = "Label1"
        Me.Label144.Visible = False
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(687, 687)
        Me.Label143.Margin = New System.Windows.Forms.Padding(0)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(41, 12)
        Me.Label143.TabIndex = 16369
        Me.Label143.Text = "Label1"
        Me.Label143.Visible = False
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(679, 679)
        Me.Label142.Margin = New System.Windows.Forms.Padding(0)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(41, 12)
        Me.Label142.TabIndex = 16368
        Me.Label142.Text = "Label1"
        Me.Label142.Visible = False
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(671, 671)
        Me.Label141.Margin = New System.Windows.Forms.Padding(0)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(41, 12)
        Me.Label141.TabIndex = 16367
        Me.Label141.Text = "Label1"
        Me.Label141.Visible = False
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(663, 663)
        Me.Label140.Margin = New System.Windows.Forms.Padding(0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(41, 12)
        Me.Label140.TabIndex = 16366
        Me.Label140.Text = "Label1"
        Me.Label140.Visible = False
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(655, 655)
        Me.Label139.Margin = New System.Windows.Forms.Padding(0)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(41, 12)
        Me.Label139.TabIndex = 16365
        Me.Label139.Text = "Label1"
        Me.Label139.Visible = False
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(647, 647)
        Me.Label138.Margin = New System.Windows.Forms.Padding(0)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(41, 12)
        Me.Label138.TabIndex = 16364
        Me.Label138.Text = "Label1"
        Me.Label138.Visible = False
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(639, 639)
        Me.Label137.Margin = New System.Windows.Forms.Padding(0)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(41, 12)
        Me.Label137.TabIndex = 16363
        Me.Label137.Text = "Label1"
        Me.Label137.Visible = False
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(631, 631)
        Me.Label136.Margin = New System.Windows.Forms.Padding(0)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(41, 12)
        Me.Label136.TabIndex = 16362
        Me.Label136.Text = "Label1"
        Me.Label136.Visible = False
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(623, 623)
        Me.Label135.Margin = New System.Windows.Forms.Padding(0)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(41, 12)
        Me.Label135.TabIndex = 16361
        Me.Label135.Text = "Label1"
        Me.Label135.Visible = False
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(607, 607)
        Me.Label133.Margin = New System.Windows.Forms.Padding(0)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(41, 12)
        Me.Label133.TabIndex = 16359
        Me.Label133.Text = "Label1"
        Me.Label133.Visible = False
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(591, 591)
        Me.Label131.Margin = New System.Windows.Forms.Padding(0)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(41, 12)
        Me.Label131.TabIndex = 16357
        Me.Label131.Text = "Label1"
        Me.Label131.Visible = False
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(599, 599)
        Me.Label132.Margin = New System.Windows.Forms.Padding(0)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(41, 12)
        Me.Label132.TabIndex = 16358
        Me.Label132.Text = "Label1"
        Me.Label132.Visible = False
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(583, 583)
        Me.Label130.Margin = New System.Windows.Forms.Padding(0)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(41, 12)
        Me.Label130.TabIndex = 16356
        Me.Label130.Text = "Label1"
        Me.Label130.Visible = False
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(575, 575)
        Me.Label129.Margin = New System.Windows.Forms.Padding(0)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(41, 12)
        Me.Label129.TabIndex = 16355
        Me.Label129.Text = "Label1"
        Me.Label129.Visible = False
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(567, 567)
        Me.Label128.Margin = New System.Windows.Forms.Padding(0)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(41, 12)
        Me.Label128.TabIndex = 16354
        Me.Label128.Text = "Label1"
        Me.Label128.Visible = False
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(615, 615)
        Me.Label134.Margin = New System.Windows.Forms.Padding(0)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(41, 12)
        Me.Label134.TabIndex = 16360
        Me.Label134.Text = "Label1"
        Me.Label134.Visible = False
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(559, 559)
        Me.Label127.Margin = New System.Windows.Forms.Padding(0)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(41, 12)
        Me.Label127.TabIndex = 16353
        Me.Label127.Text = "Label1"
        Me.Label127.Visible = False
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(551, 551)
        Me.Label126.Margin = New System.Windows.Forms.Padding(0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(41, 12)
        Me.Label126.TabIndex = 16352
        Me.Label126.Text = "Label1"
        Me.Label126.Visible = False
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(543, 543)
        Me.Label125.Margin = New System.Windows.Forms.Padding(0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(41, 12)
        Me.Label125.TabIndex = 16351
        Me.Label125.Text = "Label1"
        Me.Label125.Visible = False
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(535, 535)
        Me.Label124.Margin = New System.Windows.Forms.Padding(0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(41, 12)
        Me.Label124.TabIndex = 16350
        Me.Label124.Text = "Label1"
        Me.Label124.Visible = False
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(527, 527)
        Me.Label123.Margin = New System.Windows.Forms.Padding(0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(41, 12)
        Me.Label123.TabIndex = 16349
        Me.Label123.Text = "Label1"
        Me.Label123.Visible = False
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(519, 519)
        Me.Label122.Margin = New System.Windows.Forms.Padding(0)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(41, 12)
        Me.Label122.TabIndex = 16348
        Me.Label122.Text = "Label1"
        Me.Label122.Visible = False
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(511, 511)
        Me.Label121.Margin = New System.Windows.Forms.Padding(0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(41, 12)
        Me.Label121.TabIndex = 16347
        Me.Label121.Text = "Label1"
        Me.Label121.Visible = False
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(503, 503)
        Me.Label120.Margin = New System.Windows.Forms.Padding(0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(41, 12)
        Me.Label120.TabIndex = 16346
        Me.Label120.Text = "Label1"
        Me.Label120.Visible = False
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(495, 495)
        Me.Label119.Margin = New System.Windows.Forms.Padding(0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(41, 12)
        Me.Label119.TabIndex = 16345
        Me.Label119.Text = "Label1"
        Me.Label119.Visible = False
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(487, 487)
        Me.Label118.Margin = New System.Windows.Forms.Padding(0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(41, 12)
        Me.Label118.TabIndex = 16344
        Me.Label118.Text = "Label1"
        Me.Label118.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(479, 479)
        Me.Label117.Margin = New System.Windows.Forms.Padding(0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(41, 12)
        Me.Label117.TabIndex = 16343
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(463, 463)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(41, 12)
        Me.Label115.TabIndex = 16341
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(455, 455)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(41, 12)
        Me.Label114.TabIndex = 16340
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(471, 471)
        Me.Label116.Margin = New System.Windows.Forms.Padding(0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(41, 12)
        Me.Label116.TabIndex = 16342
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(439, 439)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(41, 12)
        Me.Label112.TabIndex = 16338
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(431, 431)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(41, 12)
        Me.Label111.TabIndex = 16337
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(423, 423)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(41, 12)
        Me.Label110.TabIndex = 16336
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(415, 415)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 16335
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'TxtYear
        '
        Me.TxtYear.Location = New System.Drawing.Point(466, 379)
        Me.TxtYear.Name = "TxtYear"
        Me.TxtYear.Size = New System.Drawing.Size(55, 22)
        Me.TxtYear.TabIndex = 16908
        Me.TxtYear.Text = "TxtYear"
        Me.TxtYear.Visible = False
        '
        'TxtYear2
        '
        Me.TxtYear2.Location = New System.Drawing.Point(287, 382)
        Me.TxtYear2.Name = "TxtYear2"
        Me.TxtYear2.Size = New System.Drawing.Size(55, 22)
        Me.TxtYear2.TabIndex = 16909
        Me.TxtYear2.Text = "TxtYear2"
        Me.TxtYear2.Visible = False
        '
        'ExpStat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 733)
        Me.ControlBox = False
        Me.Controls.Add(Me.TxtYear2)
        Me.Controls.Add(Me.TxtYear)
        Me.Controls.Add(Me.Text1120)
        Me.Controls.Add(Me.Text1119)
        Me.Controls.Add(Me.Text1118)
        Me.Controls.Add(Me.Text1117)
        Me.Controls.Add(Me.Text1116)
        Me.Controls.Add(Me.Text1115)
        Me.Controls.Add(Me.Text1114)
        Me.Controls.Add(Me.Text1113)
        Me.Controls.Add(Me.Text1112)
        Me.Controls.Add(Me.Text1111)
        Me.Controls.Add(Me.TextMfaCode)
        Me.Controls.Add(Me.LabelMfaCode)
        Me.Controls.Add(Me.TextPiNo)
        Me.Controls.Add(Me.Combo1)
        Me.Controls.Add(Me.Text740)
        Me.Controls.Add(Me.Text739)
        Me.Controls.Add(Me.Text738)
        Me.Controls.Add(Me.Text737)
        Me.Controls.Add(Me.Text736)
        Me.Controls.Add(Me.Text735)
        Me.Controls.Add(Me.Text734)
        Me.Controls.Add(Me.Text733)
        Me.Controls.Add(Me.Text732)
        Me.Controls.Add(Me.Text731)
        Me.Controls.Add(Me.Cmd210)
        Me.Controls.Add(Me.Cmd29)
        Me.Controls.Add(Me.Cmd28)
        Me.Controls.Add(Me.Cmd27)
        Me.Controls.Add(Me.Cmd26)
        Me.Controls.Add(Me.TxtPiSeek)
        Me.Controls.Add(Me.Cmd410)
        Me.Controls.Add(Me.Cmd49)
        Me.Controls.Add(Me.Cmd48)
        Me.Controls.Add(Me.Cmd47)
        Me.Controls.Add(Me.Cmd46)
        Me.Controls.Add(Me.Cmd45)
        Me.Controls.Add(Me.Cmd44)
        Me.Controls.Add(Me.Cmd43)
        Me.Controls.Add(Me.Cmd42)
        Me.Controls.Add(Me.Cmd41)
        Me.Controls.Add(Me.Cmd40)
        Me.Controls.Add(Me.Cmd020)
        Me.Controls.Add(Me.Cmd019)
        Me.Controls.Add(Me.Cmd018)
        Me.Controls.Add(Me.Cmd017)
        Me.Controls.Add(Me.Cmd016)
        Me.Controls.Add(Me.Cmd015)
        Me.Controls.Add(Me.Cmd014)
        Me.Controls.Add(Me.Cmd013)
        Me.Controls.Add(Me.Cmd012)
        Me.Controls.Add(Me.Cmd011)
        Me.Controls.Add(Me.Text8106)
        Me.Controls.Add(Me.Text625)
        Me.Controls.Add(Me.Text624)
        Me.Controls.Add(Me.Text623)
        Me.Controls.Add(Me.Text622)
        Me.Controls.Add(Me.Text621)
        Me.Controls.Add(Me.Text8105)
        Me.Controls.Add(Me.Text450)
        Me.Controls.Add(Me.Text441)
        Me.Controls.Add(Me.Text440)
        Me.Controls.Add(Me.Text439)
        Me.Controls.Add(Me.Text438)
        Me.Controls.Add(Me.Text437)
        Me.Controls.Add(Me.Text436)
        Me.Controls.Add(Me.Text435)
        Me.Controls.Add(Me.Text434)
        Me.Controls.Add(Me.Text433)
        Me.Controls.Add(Me.Text432)
        Me.Controls.Add(Me.Text431)
        Me.Controls.Add(Me.Text430)
        Me.Controls.Add(Me.Text429)
        Me.Controls.Add(Me.Text428)
        Me.Controls.Add(Me.Text427)
        Me.Controls.Add(Me.Text426)
        Me.Controls.Add(Me.Text425)
        Me.Controls.Add(Me.Text424)
        Me.Controls.Add(Me.Text423)
        Me.Controls.Add(Me.Text422)
        Me.Controls.Add(Me.Text421)
        Me.Controls.Add(Me.Text420)
        Me.Controls.Add(Me.Text419)
        Me.Controls.Add(Me.Text418)
        Me.Controls.Add(Me.Text417)
        Me.Controls.Add(Me.Text416)
        Me.Controls.Add(Me.Text415)
        Me.Controls.Add(Me.Text414)
        Me.Controls.Add(Me.Text413)
        Me.Controls.Add(Me.Text412)
        Me.Controls.Add(Me.Text411)
        Me.Controls.Add(Me.Text410)
        Me.Controls.Add(Me.Text49)
        Me.Controls.Add(Me.Text48)
        Me.Controls.Add(Me.Text47)
        Me.Controls.Add(Me.Text46)
        Me.Controls.Add(Me.Text45)
        Me.Controls.Add(Me.Text44)
        Me.Controls.Add(Me.Text43)
        Me.Controls.Add(Me.Text42)
        Me.Controls.Add(Me.Text41)
        Me.Controls.Add(Me.Text40)
        Me.Controls.Add(Me.Text340)
        Me.Controls.Add(Me.Text339)
        Me.Controls.Add(Me.Text338)
        Me.Controls.Add(Me.Text337)
        Me.Controls.Add(Me.Text336)
        Me.Controls.Add(Me.Text335)
        Me.Controls.Add(Me.Text334)
        Me.Controls.Add(Me.Text333)
        Me.Controls.Add(Me.Text332)
        Me.Controls.Add(Me.Text331)
        Me.Controls.Add(Me.Text330)
        Me.Controls.Add(Me.Text329)
        Me.Controls.Add(Me.Text328)
        Me.Controls.Add(Me.Text327)
        Me.Controls.Add(Me.Text326)
        Me.Controls.Add(Me.Text325)
        Me.Controls.Add(Me.Text324)
        Me.Controls.Add(Me.Text323)
        Me.Controls.Add(Me.Text322)
        Me.Controls.Add(Me.Text321)
        Me.Controls.Add(Me.Text320)
        Me.Controls.Add(Me.Text319)
        Me.Controls.Add(Me.Text318)
        Me.Controls.Add(Me.Text317)
        Me.Controls.Add(Me.Text316)
        Me.Controls.Add(Me.Text315)
        Me.Controls.Add(Me.Text314)
        Me.Controls.Add(Me.Text313)
        Me.Controls.Add(Me.Text312)
        Me.Controls.Add(Me.Text311)
        Me.Controls.Add(Me.Text310)
        Me.Controls.Add(Me.Text39)
        Me.Controls.Add(Me.Text38)
        Me.Controls.Add(Me.Text37)
        Me.Controls.Add(Me.Text36)
        Me.Controls.Add(Me.Text35)
        Me.Controls.Add(Me.Text34)
        Me.Controls.Add(Me.Text33)
        Me.Controls.Add(Me.Text32)
        Me.Controls.Add(Me.Text31)
        Me.Controls.Add(Me.Text30)
        Me.Controls.Add(Me.Text250)
        Me.Controls.Add(Me.Text249)
        Me.Controls.Add(Me.Text248)
        Me.Controls.Add(Me.Text247)
        Me.Controls.Add(Me.Text246)
        Me.Controls.Add(Me.Text245)
        Me.Controls.Add(Me.Text244)
        Me.Controls.Add(Me.Text243)
        Me.Controls.Add(Me.Text242)
        Me.Controls.Add(Me.Text241)
        Me.Controls.Add(Me.Text240)
        Me.Controls.Add(Me.Text239)
        Me.Controls.Add(Me.Text238)
        Me.Controls.Add(Me.Text237)
        Me.Controls.Add(Me.Text236)
        Me.Controls.Add(Me.Text235)
        Me.Controls.Add(Me.Text234)
        Me.Controls.Add(Me.Text233)
        Me.Controls.Add(Me.Text232)
        Me.Controls.Add(Me.Text231)
        Me.Controls.Add(Me.Text230)
        Me.Controls.Add(Me.Text229)
        Me.Controls.Add(Me.Text228)
        Me.Controls.Add(Me.Text227)
        Me.Controls.Add(Me.Text226)
        Me.Controls.Add(Me.Text225)
        Me.Controls.Add(Me.Text224)
        Me.Controls.Add(Me.Text223)
        Me.Controls.Add(Me.Text222)
        Me.Controls.Add(Me.Text221)
        Me.Controls.Add(Me.Text220)
        Me.Controls.Add(Me.Text219)
        Me.Controls.Add(Me.Text218)
        Me.Controls.Add(Me.Text217)
        Me.Controls.Add(Me.Text216)
        Me.Controls.Add(Me.Text212)
        Me.Controls.Add(Me.Text211)
        Me.Controls.Add(Me.Text210)
        Me.Controls.Add(Me.Text29)
        Me.Controls.Add(Me.Text28)
        Me.Controls.Add(Me.Text215)
        Me.Controls.Add(Me.Text214)
        Me.Controls.Add(Me.Text213)
        Me.Controls.Add(Me.Text27)
        Me.Controls.Add(Me.Text26)
        Me.Controls.Add(Me.Text25)
        Me.Controls.Add(Me.Text24)
        Me.Controls.Add(Me.Text23)
        Me.Controls.Add(Me.Text22)
        Me.Controls.Add(Me.Text21)
        Me.Controls.Add(Me.Text20)
        Me.Controls.Add(Me.Text1110)
        Me.Controls.Add(Me.Text1109)
        Me.Controls.Add(Me.Text1108)
        Me.Controls.Add(Me.Text1107)
        Me.Controls.Add(Me.Text1106)
        Me.Controls.Add(Me.Text1105)
        Me.Controls.Add(Me.Text1104)
        Me.Controls.Add(Me.Text1103)
        Me.Controls.Add(Me.Text1102)
        Me.Controls.Add(Me.Text1101)
        Me.Controls.Add(Me.Text1100)
        Me.Controls.Add(Me.Text199)
        Me.Controls.Add(Me.Text198)
        Me.Controls.Add(Me.Text197)
        Me.Controls.Add(Me.Text196)
        Me.Controls.Add(Me.Text195)
        Me.Controls.Add(Me.Text194)
        Me.Controls.Add(Me.Text193)
        Me.Controls.Add(Me.Text192)
        Me.Controls.Add(Me.Text191)
        Me.Controls.Add(Me.Text190)
        Me.Controls.Add(Me.Text189)
        Me.Controls.Add(Me.Text188)
        Me.Controls.Add(Me.Text187)
        Me.Controls.Add(Me.Text186)
        Me.Controls.Add(Me.Text185)
        Me.Controls.Add(Me.Text184)
        Me.Controls.Add(Me.Text183)
        Me.Controls.Add(Me.Text182)
        Me.Controls.Add(Me.Text181)
        Me.Controls.Add(Me.Text180)
        Me.Controls.Add(Me.Text179)
        Me.Controls.Add(Me.Text178)
        Me.Controls.Add(Me.Text177)
        Me.Controls.Add(Me.Text176)
        Me.Controls.Add(Me.Text175)
        Me.Controls.Add(Me.Text174)
        Me.Controls.Add(Me.Text173)
        Me.Controls.Add(Me.Text172)
        Me.Controls.Add(Me.Text171)
        Me.Controls.Add(Me.Text170)
        Me.Controls.Add(Me.Text169)
        Me.Controls.Add(Me.Text168)
        Me.Controls.Add(Me.Text167)
        Me.Controls.Add(Me.Text166)
        Me.Controls.Add(Me.Text165)
        Me.Controls.Add(Me.Text164)
        Me.Controls.Add(Me.Text163)
        Me.Controls.Add(Me.Text162)
        Me.Controls.Add(Me.Text161)
        Me.Controls.Add(Me.Text160)
        Me.Controls.Add(Me.Text159)
        Me.Controls.Add(Me.Text158)
        Me.Controls.Add(Me.Text157)
        Me.Controls.Add(Me.Text156)
        Me.Controls.Add(Me.Text155)
        Me.Controls.Add(Me.Text154)
        Me.Controls.Add(Me.Text153)
        Me.Controls.Add(Me.Text152)
        Me.Controls.Add(Me.Text151)
        Me.Controls.Add(Me.Text150)
        Me.Controls.Add(Me.Text149)
        Me.Controls.Add(Me.Text148)
        Me.Controls.Add(Me.Text147)
        Me.Controls.Add(Me.Text146)
        Me.Controls.Add(Me.Text145)
        Me.Controls.Add(Me.Text144)
        Me.Controls.Add(Me.Text143)
        Me.Controls.Add(Me.Text142)
        Me.Controls.Add(Me.Text141)
        Me.Controls.Add(Me.Text140)
        Me.Controls.Add(Me.Text139)
        Me.Controls.Add(Me.Text138)
        Me.Controls.Add(Me.Text137)
        Me.Controls.Add(Me.Text136)
        Me.Controls.Add(Me.Text135)
        Me.Controls.Add(Me.Text134)
        Me.Controls.Add(Me.Text133)
        Me.Controls.Add(Me.Text132)
        Me.Controls.Add(Me.Text131)
        Me.Controls.Add(Me.Text130)
        Me.Controls.Add(Me.Text129)
        Me.Controls.Add(Me.Text128)
        Me.Controls.Add(Me.Text127)
        Me.Controls.Add(Me.Text126)
        Me.Controls.Add(Me.Text125)
        Me.Controls.Add(Me.Text124)
        Me.Controls.Add(Me.Text123)
        Me.Controls.Add(Me.Text122)
        Me.Controls.Add(Me.Text121)
        Me.Controls.Add(Me.Text120)
        Me.Controls.Add(Me.Text119)
        Me.Controls.Add(Me.Text118)
        Me.Controls.Add(Me.Text117)
        Me.Controls.Add(Me.Text116)
        Me.Controls.Add(Me.Text115)
        Me.Controls.Add(Me.Text114)
        Me.Controls.Add(Me.Text113)
        Me.Controls.Add(Me.Text112)
        Me.Controls.Add(Me.Text111)
        Me.Controls.Add(Me.Text110)
        Me.Controls.Add(Me.Text19)
        Me.Controls.Add(Me.Text18)
        Me.Controls.Add(Me.Text17)
        Me.Controls.Add(Me.Text16)
        Me.Controls.Add(Me.Text15)
        Me.Controls.Add(Me.Text14)
        Me.Controls.Add(Me.Text13)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label113)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Cmd08)
        Me.Controls.Add(Me.CmdOdQtSt3)
        Me.Controls.Add(Me.CmdOdQtSt2)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.CmdOdQtSt1)
        Me.Controls.Add(Me.FramIndex)
        Me.Controls.Add(Me.FramDci)
        Me.Controls.Add(Me.FramNbr)
        Me.Controls.Add(Me.CmdAray3)
        Me.Controls.Add(Me.CmdMore)
        Me.Controls.Add(Me.Text730)
        Me.Controls.Add(Me.Text729)
        Me.Controls.Add(Me.Text728)
        Me.Controls.Add(Me.Text727)
        Me.Controls.Add(Me.Text726)
        Me.Controls.Add(Me.Text725)
        Me.Controls.Add(Me.Text724)
        Me.Controls.Add(Me.Text723)
        Me.Controls.Add(Me.Text722)
        Me.Controls.Add(Me.Text721)
        Me.Controls.Add(Me.DGd3)
        Me.Controls.Add(Me.Text821)
        Me.Controls.Add(Me.Text820)
        Me.Controls.Add(Me.Text819)
        Me.Controls.Add(Me.Text818)
        Me.Controls.Add(Me.Text817)
        Me.Controls.Add(Me.Text816)
        Me.Controls.Add(Me.Text815)
        Me.Controls.Add(Me.Text814)
        Me.Controls.Add(Me.Text813)
        Me.Controls.Add(Me.Text611)
        Me.Controls.Add(Me.Text812)
        Me.Controls.Add(Me.Text811)
        Me.Controls.Add(Me.Text810)
        Me.Controls.Add(Me.Text89)
        Me.Controls.Add(Me.Text88)
        Me.Controls.Add(Me.Text87)
        Me.Controls.Add(Me.Text86)
        Me.Controls.Add(Me.Pic1)
        Me.Controls.Add(Me.CmdChoose2)
        Me.Controls.Add(Me.CmdChoose1)
        Me.Controls.Add(Me.CmdChoose0)
        Me.Controls.Add(Me.Text620)
        Me.Controls.Add(Me.Text619)
        Me.Controls.Add(Me.Text618)
        Me.Controls.Add(Me.Text617)
        Me.Controls.Add(Me.Text616)
        Me.Controls.Add(Me.Text615)
        Me.Controls.Add(Me.Text614)
        Me.Controls.Add(Me.Text613)
        Me.Controls.Add(Me.Text612)
        Me.Controls.Add(Me.TextB611)
        Me.Controls.Add(Me.FramKind)
        Me.Controls.Add(Me.TxtNbr5)
        Me.Controls.Add(Me.TxtNbr4)
        Me.Controls.Add(Me.TxtNbr3)
        Me.Controls.Add(Me.TxtNbr2)
        Me.Controls.Add(Me.TxtNbr1)
        Me.Controls.Add(Me.Cmd120)
        Me.Controls.Add(Me.Cmd119)
        Me.Controls.Add(Me.Cmd118)
        Me.Controls.Add(Me.Cmd117)
        Me.Controls.Add(Me.Cmd116)
        Me.Controls.Add(Me.Cmd115)
        Me.Controls.Add(Me.Cmd114)
        Me.Controls.Add(Me.Cmd113)
        Me.Controls.Add(Me.Cmd112)
        Me.Controls.Add(Me.Cmd111)
        Me.Controls.Add(Me.Cmd110)
        Me.Controls.Add(Me.Cmd19)
        Me.Controls.Add(Me.Cmd18)
        Me.Controls.Add(Me.Cmd17)
        Me.Controls.Add(Me.Cmd16)
        Me.Controls.Add(Me.Cmd15)
        Me.Controls.Add(Me.Cmd14)
        Me.Controls.Add(Me.Cmd13)
        Me.Controls.Add(Me.Cmd12)
        Me.Controls.Add(Me.Cmd11)
        Me.Controls.Add(Me.Cmd010)
        Me.Controls.Add(Me.Cmd09)
        Me.Controls.Add(Me.Cmd07)
        Me.Controls.Add(Me.Cmd06)
        Me.Controls.Add(Me.Cmd05)
        Me.Controls.Add(Me.Cmd04)
        Me.Controls.Add(Me.Cmd03)
        Me.Controls.Add(Me.Cmd02)
        Me.Controls.Add(Me.Cmd01)
        Me.Controls.Add(Me.CmdReturn5)
        Me.Controls.Add(Me.CmdReturn4)
        Me.Controls.Add(Me.CmdReturn3)
        Me.Controls.Add(Me.CmdReturn2)
        Me.Controls.Add(Me.CmdReturn1)
        Me.Controls.Add(Me.Cmd10)
        Me.Controls.Add(Me.Cmd00)
        Me.Controls.Add(Me.PicItem)
        Me.Controls.Add(Me.TxtNbr0)
        Me.Controls.Add(Me.CmdPiOdr)
        Me.Controls.Add(Me.TextF2)
        Me.Controls.Add(Me.TextQtNo)
        Me.Controls.Add(Me.TextPcnt)
        Me.Controls.Add(Me.TxtCstm)
        Me.Controls.Add(Me.TxtCnty)
        Me.Controls.Add(Me.CmdSave)
        Me.Controls.Add(Me.CmdReturn0)
        Me.Controls.Add(Me.CmdJalrinex)
        Me.Controls.Add(Me.CmdPrtA)
        Me.Controls.Add(Me.CmdPrt)
        Me.Controls.Add(Me.CmdPict)
        Me.Controls.Add(Me.CmdOdQtSt0)
        Me.Controls.Add(Me.CmdItmCsRec)
        Me.Controls.Add(Me.CmdHiLowRtn)
        Me.Controls.Add(Me.CmdEnd)
        Me.Controls.Add(Me.ChkToDes)
        Me.Controls.Add(Me.ChkToDbs)
        Me.Controls.Add(Me.Text85)
        Me.Controls.Add(Me.Text84)
        Me.Controls.Add(Me.Text83)
        Me.Controls.Add(Me.Text82)
        Me.Controls.Add(Me.Text81)
        Me.Controls.Add(Me.Text80)
        Me.Controls.Add(Me.Text720)
        Me.Controls.Add(Me.Text719)
        Me.Controls.Add(Me.Text718)
        Me.Controls.Add(Me.Text717)
        Me.Controls.Add(Me.Text716)
        Me.Controls.Add(Me.Text715)
        Me.Controls.Add(Me.Text714)
        Me.Controls.Add(Me.Text713)
        Me.Controls.Add(Me.Text712)
        Me.Controls.Add(Me.Text711)
        Me.Controls.Add(Me.Text710)
        Me.Controls.Add(Me.Text79)
        Me.Controls.Add(Me.Text78)
        Me.Controls.Add(Me.Text77)
        Me.Controls.Add(Me.Text76)
        Me.Controls.Add(Me.Text75)
        Me.Controls.Add(Me.Text74)
        Me.Controls.Add(Me.Text73)
        Me.Controls.Add(Me.Text72)
        Me.Controls.Add(Me.Text71)
        Me.Controls.Add(Me.Text70)
        Me.Controls.Add(Me.Text610)
        Me.Controls.Add(Me.Text69)
        Me.Controls.Add(Me.Text68)
        Me.Controls.Add(Me.Text67)
        Me.Controls.Add(Me.Text66)
        Me.Controls.Add(Me.Text65)
        Me.Controls.Add(Me.Text64)
        Me.Controls.Add(Me.Text63)
        Me.Controls.Add(Me.Text62)
        Me.Controls.Add(Me.Text61)
        Me.Controls.Add(Me.Text60)
        Me.Controls.Add(Me.Text520)
        Me.Controls.Add(Me.Text518)
        Me.Controls.Add(Me.Text519)
        Me.Controls.Add(Me.Text517)
        Me.Controls.Add(Me.Text516)
        Me.Controls.Add(Me.Text515)
        Me.Controls.Add(Me.Text514)
        Me.Controls.Add(Me.Text513)
        Me.Controls.Add(Me.Text512)
        Me.Controls.Add(Me.Text511)
        Me.Controls.Add(Me.Text510)
        Me.Controls.Add(Me.Text59)
        Me.Controls.Add(Me.Text58)
        Me.Controls.Add(Me.Text57)
        Me.Controls.Add(Me.Text56)
        Me.Controls.Add(Me.Text55)
        Me.Controls.Add(Me.Text54)
        Me.Controls.Add(Me.Text53)
        Me.Controls.Add(Me.Text52)
        Me.Controls.Add(Me.Text51)
        Me.Controls.Add(Me.Text50)
        Me.Controls.Add(Me.Text4110)
        Me.Controls.Add(Me.Text4109)
        Me.Controls.Add(Me.Text4108)
        Me.Controls.Add(Me.Text4107)
        Me.Controls.Add(Me.Text4106)
        Me.Controls.Add(Me.Text4105)
        Me.Controls.Add(Me.Text4104)
        Me.Controls.Add(Me.Text4103)
        Me.Controls.Add(Me.Text4102)
        Me.Controls.Add(Me.Text4101)
        Me.Controls.Add(Me.Text4100)
        Me.Controls.Add(Me.Text499)
        Me.Controls.Add(Me.Text498)
        Me.Controls.Add(Me.Text497)
        Me.Controls.Add(Me.Text496)
        Me.Controls.Add(Me.Text495)
        Me.Controls.Add(Me.Text494)
        Me.Controls.Add(Me.Text493)
        Me.Controls.Add(Me.Text492)
        Me.Controls.Add(Me.Text491)
        Me.Controls.Add(Me.Text490)
        Me.Controls.Add(Me.Text489)
        Me.Controls.Add(Me.Text488)
        Me.Controls.Add(Me.Text487)
        Me.Controls.Add(Me.Text486)
        Me.Controls.Add(Me.Text485)
        Me.Controls.Add(Me.Text484)
        Me.Controls.Add(Me.Text478)
        Me.Controls.Add(Me.Text477)
        Me.Controls.Add(Me.Text476)
        Me.Controls.Add(Me.Text475)
        Me.Controls.Add(Me.Text473)
        Me.Controls.Add(Me.Text472)
        Me.Controls.Add(Me.Text471)
        Me.Controls.Add(Me.Text483)
        Me.Controls.Add(Me.Text481)
        Me.Controls.Add(Me.Text482)
        Me.Controls.Add(Me.Text480)
        Me.Controls.Add(Me.Text479)
        Me.Controls.Add(Me.Text474)
        Me.Controls.Add(Me.Text470)
        Me.Controls.Add(Me.Text469)
        Me.Controls.Add(Me.Text468)
        Me.Controls.Add(Me.Text467)
        Me.Controls.Add(Me.Text466)
        Me.Controls.Add(Me.Text465)
        Me.Controls.Add(Me.Text464)
        Me.Controls.Add(Me.Text463)
        Me.Controls.Add(Me.Text462)
        Me.Controls.Add(Me.Text461)
        Me.Controls.Add(Me.Text460)
        Me.Controls.Add(Me.Text459)
        Me.Controls.Add(Me.Text458)
        Me.Controls.Add(Me.Text457)
        Me.Controls.Add(Me.Text456)
        Me.Controls.Add(Me.Text455)
        Me.Controls.Add(Me.Text454)
        Me.Controls.Add(Me.Text453)
        Me.Controls.Add(Me.Text452)
        Me.Controls.Add(Me.Text451)
        Me.Controls.Add(Me.Text449)
        Me.Controls.Add(Me.Text448)
        Me.Controls.Add(Me.Text447)
        Me.Controls.Add(Me.Text446)
        Me.Controls.Add(Me.Text445)
        Me.Controls.Add(Me.Text444)
        Me.Controls.Add(Me.Text443)
        Me.Controls.Add(Me.Text442)
        Me.Controls.Add(Me.Text12)
        Me.Controls.Add(Me.Text11)
        Me.Controls.Add(Me.Text10)
        Me.Controls.Add(Me.DGd9)
        Me.Controls.Add(Me.DGd1)
        Me.Controls.Add(Me.FrameStdPk)
        Me.Controls.Add(Me.FrameDelivery)
        Me.Controls.Add(Me.CmdItemType)
        Me.Controls.Add(Me.CmdMea1)
        Me.Controls.Add(Me.FrameItemType)
        Me.Controls.Add(Me.CmdMea0)
        Me.Controls.Add(Me.FramDept)
        Me.Controls.Add(Me.Cmd25)
        Me.Controls.Add(Me.Cmd24)
        Me.Controls.Add(Me.FramPage)
        Me.Controls.Add(Me.FramOmk)
        Me.Controls.Add(Me.FramSign)
        Me.Controls.Add(Me.FramPrtKind)
        Me.Controls.Add(Me.FramWord)
        Me.Controls.Add(Me.FramPaper)
        Me.Controls.Add(Me.FramDocKind)
        Me.Controls.Add(Me.CmdReturn)
        Me.Controls.Add(Me.FrameStk)
        Me.Controls.Add(Me.FrameAcnt)
        Me.Controls.Add(Me.CmdDocKind)
        Me.Controls.Add(Me.CmdDo)
        Me.Controls.Add(Me.LabelPirc)
        Me.Controls.Add(Me.CmdPrtSend)
        Me.Controls.Add(Me.CmdPrtMore)
        Me.Controls.Add(Me.Label229)
        Me.Controls.Add(Me.Label228)
        Me.Controls.Add(Me.Label227)
        Me.Controls.Add(Me.Label226)
        Me.Controls.Add(Me.Label225)
        Me.Controls.Add(Me.Label224)
        Me.Controls.Add(Me.Label223)
        Me.Controls.Add(Me.Label222)
        Me.Controls.Add(Me.Label220)
        Me.Controls.Add(Me.Label449)
        Me.Controls.Add(Me.Label447)
        Me.Controls.Add(Me.Label446)
        Me.Controls.Add(Me.Label445)
        Me.Controls.Add(Me.Label444)
        Me.Controls.Add(Me.Label443)
        Me.Controls.Add(Me.Label442)
        Me.Controls.Add(Me.Label441)
        Me.Controls.Add(Me.Label440)
        Me.Controls.Add(Me.Label221)
        Me.Controls.Add(Me.Label448)
        Me.Controls.Add(Me.FramBnd)
        Me.Controls.Add(Me.LblNbr5)
        Me.Controls.Add(Me.LblNbr4)
        Me.Controls.Add(Me.LblNbr3)
        Me.Controls.Add(Me.LblNbr2)
        Me.Controls.Add(Me.LblNbr1)
        Me.Controls.Add(Me.LblNbr0)
        Me.Controls.Add(Me.LblExp20)
        Me.Controls.Add(Me.LblExp19)
        Me.Controls.Add(Me.LblExp18)
        Me.Controls.Add(Me.LblExp17)
        Me.Controls.Add(Me.LblExp16)
        Me.Controls.Add(Me.LblExp15)
        Me.Controls.Add(Me.LblExp14)
        Me.Controls.Add(Me.LblExp13)
        Me.Controls.Add(Me.LblExp12)
        Me.Controls.Add(Me.LblExp11)
        Me.Controls.Add(Me.LblExp10)
        Me.Controls.Add(Me.LblExp9)
        Me.Controls.Add(Me.LblExp8)
        Me.Controls.Add(Me.LblExp7)
        Me.Controls.Add(Me.LblExp6)
        Me.Controls.Add(Me.LblExp5)
        Me.Controls.Add(Me.LblExp4)
        Me.Controls.Add(Me.LblExp3)
        Me.Controls.Add(Me.LblExp2)
        Me.Controls.Add(Me.LblExp1)
        Me.Controls.Add(Me.LblExp0)
        Me.Controls.Add(Me.Label510)
        Me.Controls.Add(Me.Label59)
        Me.Controls.Add(Me.Label58)
        Me.Controls.Add(Me.Label57)
        Me.Controls.Add(Me.Label56)
        Me.Controls.Add(Me.Label55)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.Label4110)
    End Sub
End Class
