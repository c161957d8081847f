Partial Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Me.Label160.Visible = False
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(80, 91)
        Me.Label159.Margin = New System.Windows.Forms.Padding(0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(41, 12)
        Me.Label159.TabIndex = 16375
        Me.Label159.Text = "Label1"
        Me.Label159.Visible = False
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(72, 83)
        Me.Label158.Margin = New System.Windows.Forms.Padding(0)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(41, 12)
        Me.Label158.TabIndex = 16374
        Me.Label158.Text = "Label1"
        Me.Label158.Visible = False
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(64, 75)
        Me.Label157.Margin = New System.Windows.Forms.Padding(0)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(41, 12)
        Me.Label157.TabIndex = 16373
        Me.Label157.Text = "Label1"
        Me.Label157.Visible = False
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(56, 67)
        Me.Label156.Margin = New System.Windows.Forms.Padding(0)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(41, 12)
        Me.Label156.TabIndex = 16372
        Me.Label156.Text = "Label1"
        Me.Label156.Visible = False
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(48, 59)
        Me.Label155.Margin = New System.Windows.Forms.Padding(0)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(41, 12)
        Me.Label155.TabIndex = 16371
        Me.Label155.Text = "Label1"
        Me.Label155.Visible = False
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(40, 51)
        Me.Label154.Margin = New System.Windows.Forms.Padding(0)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(41, 12)
        Me.Label154.TabIndex = 16370
        Me.Label154.Text = "Label1"
        Me.Label154.Visible = False
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(32, 43)
        Me.Label153.Margin = New System.Windows.Forms.Padding(0)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(41, 12)
        Me.Label153.TabIndex = 16369
        Me.Label153.Text = "Label1"
        Me.Label153.Visible = False
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(24, 35)
        Me.Label152.Margin = New System.Windows.Forms.Padding(0)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(41, 12)
        Me.Label152.TabIndex = 16368
        Me.Label152.Text = "Label1"
        Me.Label152.Visible = False
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(16, 27)
        Me.Label151.Margin = New System.Windows.Forms.Padding(0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(41, 12)
        Me.Label151.TabIndex = 16367
        Me.Label151.Text = "Label1"
        Me.Label151.Visible = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(0, 11)
        Me.Label149.Margin = New System.Windows.Forms.Padding(0)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(41, 12)
        Me.Label149.TabIndex = 16365
        Me.Label149.Text = "Label1"
        Me.Label149.Visible = False
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(-8, 3)
        Me.Label148.Margin = New System.Windows.Forms.Padding(0)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(41, 12)
        Me.Label148.TabIndex = 16364
        Me.Label148.Text = "Label1"
        Me.Label148.Visible = False
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(-16, -5)
        Me.Label147.Margin = New System.Windows.Forms.Padding(0)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(41, 12)
        Me.Label147.TabIndex = 16363
        Me.Label147.Text = "Label1"
        Me.Label147.Visible = False
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(706, 715)
        Me.Label146.Margin = New System.Windows.Forms.Padding(0)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(41, 12)
        Me.Label146.TabIndex = 16362
        Me.Label146.Text = "Label1"
        Me.Label146.Visible = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(8, 19)
        Me.Label150.Margin = New System.Windows.Forms.Padding(0)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(41, 12)
        Me.Label150.TabIndex = 16366
        Me.Label150.Text = "Label1"
        Me.Label150.Visible = False
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(698, 707)
        Me.Label145.Margin = New System.Windows.Forms.Padding(0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(41, 12)
        Me.Label145.TabIndex = 16361
        Me.Label145.Text = "Label1"
        Me.Label145.Visible = False
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(690, 699)
        Me.Label144.Margin = New System.Windows.Forms.Padding(0)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(41, 12)
        Me.Label144.TabIndex = 16360
        Me.Label144.Text = "Label1"
        Me.Label144.Visible = False
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(682, 691)
        Me.Label143.Margin = New System.Windows.Forms.Padding(0)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(41, 12)
        Me.Label143.TabIndex = 16359
        Me.Label143.Text = "Label1"
        Me.Label143.Visible = False
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Location = New System.Drawing.Point(674, 683)
        Me.Label142.Margin = New System.Windows.Forms.Padding(0)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(41, 12)
        Me.Label142.TabIndex = 16358
        Me.Label142.Text = "Label1"
        Me.Label142.Visible = False
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Location = New System.Drawing.Point(666, 675)
        Me.Label141.Margin = New System.Windows.Forms.Padding(0)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(41, 12)
        Me.Label141.TabIndex = 16357
        Me.Label141.Text = "Label1"
        Me.Label141.Visible = False
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Location = New System.Drawing.Point(658, 667)
        Me.Label140.Margin = New System.Windows.Forms.Padding(0)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(41, 12)
        Me.Label140.TabIndex = 16356
        Me.Label140.Text = "Label1"
        Me.Label140.Visible = False
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Location = New System.Drawing.Point(650, 659)
        Me.Label139.Margin = New System.Windows.Forms.Padding(0)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(41, 12)
        Me.Label139.TabIndex = 16355
        Me.Label139.Text = "Label1"
        Me.Label139.Visible = False
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Location = New System.Drawing.Point(642, 651)
        Me.Label138.Margin = New System.Windows.Forms.Padding(0)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(41, 12)
        Me.Label138.TabIndex = 16354
        Me.Label138.Text = "Label1"
        Me.Label138.Visible = False
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(634, 643)
        Me.Label137.Margin = New System.Windows.Forms.Padding(0)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(41, 12)
        Me.Label137.TabIndex = 16353
        Me.Label137.Text = "Label1"
        Me.Label137.Visible = False
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Location = New System.Drawing.Point(626, 635)
        Me.Label136.Margin = New System.Windows.Forms.Padding(0)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(41, 12)
        Me.Label136.TabIndex = 16352
        Me.Label136.Text = "Label1"
        Me.Label136.Visible = False
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Location = New System.Drawing.Point(618, 627)
        Me.Label135.Margin = New System.Windows.Forms.Padding(0)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(41, 12)
        Me.Label135.TabIndex = 16351
        Me.Label135.Text = "Label1"
        Me.Label135.Visible = False
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Location = New System.Drawing.Point(602, 611)
        Me.Label133.Margin = New System.Windows.Forms.Padding(0)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(41, 12)
        Me.Label133.TabIndex = 16349
        Me.Label133.Text = "Label1"
        Me.Label133.Visible = False
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(586, 595)
        Me.Label131.Margin = New System.Windows.Forms.Padding(0)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(41, 12)
        Me.Label131.TabIndex = 16347
        Me.Label131.Text = "Label1"
        Me.Label131.Visible = False
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(594, 603)
        Me.Label132.Margin = New System.Windows.Forms.Padding(0)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(41, 12)
        Me.Label132.TabIndex = 16348
        Me.Label132.Text = "Label1"
        Me.Label132.Visible = False
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(578, 587)
        Me.Label130.Margin = New System.Windows.Forms.Padding(0)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(41, 12)
        Me.Label130.TabIndex = 16346
        Me.Label130.Text = "Label1"
        Me.Label130.Visible = False
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Location = New System.Drawing.Point(570, 579)
        Me.Label129.Margin = New System.Windows.Forms.Padding(0)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(41, 12)
        Me.Label129.TabIndex = 16345
        Me.Label129.Text = "Label1"
        Me.Label129.Visible = False
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Location = New System.Drawing.Point(562, 571)
        Me.Label128.Margin = New System.Windows.Forms.Padding(0)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(41, 12)
        Me.Label128.TabIndex = 16344
        Me.Label128.Text = "Label1"
        Me.Label128.Visible = False
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Location = New System.Drawing.Point(610, 619)
        Me.Label134.Margin = New System.Windows.Forms.Padding(0)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(41, 12)
        Me.Label134.TabIndex = 16350
        Me.Label134.Text = "Label1"
        Me.Label134.Visible = False
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(554, 563)
        Me.Label127.Margin = New System.Windows.Forms.Padding(0)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(41, 12)
        Me.Label127.TabIndex = 16343
        Me.Label127.Text = "Label1"
        Me.Label127.Visible = False
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(546, 555)
        Me.Label126.Margin = New System.Windows.Forms.Padding(0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(41, 12)
        Me.Label126.TabIndex = 16342
        Me.Label126.Text = "Label1"
        Me.Label126.Visible = False
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(538, 547)
        Me.Label125.Margin = New System.Windows.Forms.Padding(0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(41, 12)
        Me.Label125.TabIndex = 16341
        Me.Label125.Text = "Label1"
        Me.Label125.Visible = False
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(530, 539)
        Me.Label124.Margin = New System.Windows.Forms.Padding(0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(41, 12)
        Me.Label124.TabIndex = 16340
        Me.Label124.Text = "Label1"
        Me.Label124.Visible = False
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(522, 531)
        Me.Label123.Margin = New System.Windows.Forms.Padding(0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(41, 12)
        Me.Label123.TabIndex = 16339
        Me.Label123.Text = "Label1"
        Me.Label123.Visible = False
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(514, 523)
        Me.Label122.Margin = New System.Windows.Forms.Padding(0)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(41, 12)
        Me.Label122.TabIndex = 16338
        Me.Label122.Text = "Label1"
        Me.Label122.Visible = False
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(506, 515)
        Me.Label121.Margin = New System.Windows.Forms.Padding(0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(41, 12)
        Me.Label121.TabIndex = 16337
        Me.Label121.Text = "Label1"
        Me.Label121.Visible = False
        '
        'Label120
        '
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(498, 507)
        Me.Label120.Margin = New System.Windows.Forms.Padding(0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(41, 12)
        Me.Label120.TabIndex = 16336
        Me.Label120.Text = "Label1"
        Me.Label120.Visible = False
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(490, 499)
        Me.Label119.Margin = New System.Windows.Forms.Padding(0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(41, 12)
        Me.Label119.TabIndex = 16335
        Me.Label119.Text = "Label1"
        Me.Label119.Visible = False
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(482, 491)
        Me.Label118.Margin = New System.Windows.Forms.Padding(0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(41, 12)
        Me.Label118.TabIndex = 16334
        Me.Label118.Text = "Label1"
        Me.Label118.Visible = False
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(474, 483)
        Me.Label117.Margin = New System.Windows.Forms.Padding(0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(41, 12)
        Me.Label117.TabIndex = 16333
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(458, 467)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(41, 12)
        Me.Label115.TabIndex = 16331
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(450, 459)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(41, 12)
        Me.Label114.TabIndex = 16330
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(466, 475)
        Me.Label116.Margin = New System.Windows.Forms.Padding(0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(41, 12)
        Me.Label116.TabIndex = 16332
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(434, 443)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(41, 12)
        Me.Label112.TabIndex = 16328
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(426, 435)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(41, 12)
        Me.Label111.TabIndex = 16327
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(418, 427)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(41, 12)
        Me.Label110.TabIndex = 16326
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(410, 419)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 16325
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'Text1111
        '
        Me.Text1111.Location = New System.Drawing.Point(349, 355)
        Me.Text1111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1111.Name = "Text1111"
        Me.Text1111.Size = New System.Drawing.Size(56, 22)
        Me.Text1111.TabIndex = 16888
        Me.Text1111.Text = "Text1111"
        Me.Text1111.Visible = False
        '
        'Text1112
        '
        Me.Text1112.Location = New System.Drawing.Point(357, 363)
        Me.Text1112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1112.Name = "Text1112"
        Me.Text1112.Size = New System.Drawing.Size(56, 22)
        Me.Text1112.TabIndex = 16889
        Me.Text1112.Text = "Text1112"
        Me.Text1112.Visible = False
        '
        'Text1113
        '
        Me.Text1113.Location = New System.Drawing.Point(365, 371)
        Me.Text1113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1113.Name = "Text1113"
        Me.Text1113.Size = New System.Drawing.Size(56, 22)
        Me.Text1113.TabIndex = 16890
        Me.Text1113.Text = "Text1113"
        Me.Text1113.Visible = False
        '
        'Text1114
        '
        Me.Text1114.Location = New System.Drawing.Point(373, 379)
        Me.Text1114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1114.Name = "Text1114"
        Me.Text1114.Size = New System.Drawing.Size(56, 22)
        Me.Text1114.TabIndex = 16891
        Me.Text1114.Text = "Text1114"
        Me.Text1114.Visible = False
        '
        'Text1115
        '
        Me.Text1115.Location = New System.Drawing.Point(381, 387)
        Me.Text1115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1115.Name = "Text1115"
        Me.Text1115.Size = New System.Drawing.Size(56, 22)
        Me.Text1115.TabIndex = 16892
        Me.Text1115.Text = "Text1115"
        Me.Text1115.Visible = False
        '
        'Text1116
        '
        Me.Text1116.Location = New System.Drawing.Point(389, 395)
        Me.Text1116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1116.Name = "Text1116"
        Me.Text1116.Size = New System.Drawing.Size(56, 22)
        Me.Text1116.TabIndex = 16893
        Me.Text1116.Text = "Text1116"
        Me.Text1116.Visible = False
        '
        'Text1117
        '
        Me.Text1117.Location = New System.Drawing.Point(397, 403)
        Me.Text1117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1117.Name = "Text1117"
        Me.Text1117.Size = New System.Drawing.Size(56, 22)
        Me.Text1117.TabIndex = 16894
        Me.Text1117.Text = "Text1117"
        Me.Text1117.Visible = False
        '
        'Text1118
        '
        Me.Text1118.Location = New System.Drawing.Point(405, 411)
        Me.Text1118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1118.Name = "Text1118"
        Me.Text1118.Size = New System.Drawing.Size(56, 22)
        Me.Text1118.TabIndex = 16895
        Me.Text1118.Text = "Text1118"
        Me.Text1118.Visible = False
        '
        'Text1119
        '
        Me.Text1119.Location = New System.Drawing.Point(413, 419)
        Me.Text1119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1119.Name = "Text1119"
        Me.Text1119.Size = New System.Drawing.Size(56, 22)
        Me.Text1119.TabIndex = 16896
        Me.Text1119.Text = "Text1119"
        Me.Text1119.Visible = False
        '
        'Text1120
        '
        Me.Text1120.Location = New System.Drawing.Point(421, 427)
        Me.Text1120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1120.Name = "Text1120"
        Me.Text1120.Size = New System.Drawing.Size(56, 22)
        Me.Text1120.TabIndex = 16897
        Me.Text1120.Text = "Text1120"
        Me.Text1120.Visible = False
        '
        'ExpPkStmA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 733)
        Me.ControlBox = False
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
        Me.Controls.Add(Me.Text144)
        Me.Controls.Add(Me.Text143)
        Me.Controls.Add(Me.Text142)
        Me.Controls.Add(Me.Text145)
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
        Me.Controls.Add(Me.Text53)
        Me.Controls.Add(Me.Text50)
        Me.Controls.Add(Me.Text4110)
        Me.Controls.Add(Me.Text52)
        Me.Controls.Add(Me.Text51)
        Me.Controls.Add(Me.Text54)
        Me.Controls.Add(Me.Text4109)
        Me.Controls.Add(Me.Text4108)
        Me.Controls.Add(Me.Text4105)
        Me.Controls.Add(Me.Text4100)
        Me.Controls.Add(Me.Text4107)
        Me.Controls.Add(Me.Text4106)
        Me.Controls.Add(Me.Text4104)
        Me.Controls.Add(Me.Text4103)
        Me.Controls.Add(Me.Text4102)
        Me.Controls.Add(Me.Text4101)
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
        Me.Controls.Add(Me.Text483)
        Me.Controls.Add(Me.Text481)
        Me.Controls.Add(Me.Text482)
        Me.Controls.Add(Me.Text480)
        Me.Controls.Add(Me.Text479)
        Me.Controls.Add(Me.Text478)
        Me.Controls.Add(Me.Text477)
        Me.Controls.Add(Me.Text476)
        Me.Controls.Add(Me.Text475)
        Me.Controls.Add(Me.Text474)
        Me.Controls.Add(Me.Text473)
        Me.Controls.Add(Me.Text472)
        Me.Controls.Add(Me.Text471)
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
        Me.Controls.Add(Me.Label4109)
        Me.Controls.Add(Me.Label4108)
        Me.Controls.Add(Me.Label4107)
        Me.Controls.Add(Me.Label4106)
        Me.Controls.Add(Me.Label4105)
        Me.Controls.Add(Me.Label4104)
        Me.Controls.Add(Me.Label4103)
        Me.Controls.Add(Me.Label4102)
        Me.Controls.Add(Me.Label4101)
        Me.Controls.Add(Me.Label4100)
        Me.Controls.Add(Me.Label499)
        Me.Controls.Add(Me.Label498)
        Me.Controls.Add(Me.Label497)
    End Sub

End Class
