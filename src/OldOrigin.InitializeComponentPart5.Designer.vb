Partial Class OldOrigin
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Me.Text485.Margin = New System.Windows.Forms.Padding(0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(58, 22)
        Me.Text485.TabIndex = 16129
        Me.Text485.Text = "TextBox1"
        Me.Text485.Visible = False
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(349, 351)
        Me.Text493.Margin = New System.Windows.Forms.Padding(0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(58, 22)
        Me.Text493.TabIndex = 16137
        Me.Text493.Text = "TextBox1"
        Me.Text493.Visible = False
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(325, 327)
        Me.Text490.Margin = New System.Windows.Forms.Padding(0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(58, 22)
        Me.Text490.TabIndex = 16134
        Me.Text490.Text = "TextBox1"
        Me.Text490.Visible = False
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(317, 319)
        Me.Text489.Margin = New System.Windows.Forms.Padding(0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(58, 22)
        Me.Text489.TabIndex = 16133
        Me.Text489.Text = "TextBox1"
        Me.Text489.Visible = False
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(309, 311)
        Me.Text488.Margin = New System.Windows.Forms.Padding(0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(58, 22)
        Me.Text488.TabIndex = 16132
        Me.Text488.Text = "TextBox1"
        Me.Text488.Visible = False
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(301, 303)
        Me.Text487.Margin = New System.Windows.Forms.Padding(0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(58, 22)
        Me.Text487.TabIndex = 16131
        Me.Text487.Text = "TextBox1"
        Me.Text487.Visible = False
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(333, 335)
        Me.Text491.Margin = New System.Windows.Forms.Padding(0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(58, 22)
        Me.Text491.TabIndex = 16135
        Me.Text491.Text = "TextBox1"
        Me.Text491.Visible = False
        '
        'Text61
        '
        Me.Text61.Location = New System.Drawing.Point(653, 655)
        Me.Text61.Margin = New System.Windows.Forms.Padding(0)
        Me.Text61.Name = "Text61"
        Me.Text61.Size = New System.Drawing.Size(58, 22)
        Me.Text61.TabIndex = 16177
        Me.Text61.Text = "TextBox1"
        Me.Text61.Visible = False
        '
        'Text60
        '
        Me.Text60.Location = New System.Drawing.Point(457, 274)
        Me.Text60.Margin = New System.Windows.Forms.Padding(0)
        Me.Text60.Name = "Text60"
        Me.Text60.Size = New System.Drawing.Size(58, 22)
        Me.Text60.TabIndex = 16176
        Me.Text60.Text = "Text60"
        Me.Text60.Visible = False
        '
        'Text520
        '
        Me.Text520.Location = New System.Drawing.Point(645, 647)
        Me.Text520.Margin = New System.Windows.Forms.Padding(0)
        Me.Text520.Name = "Text520"
        Me.Text520.Size = New System.Drawing.Size(58, 22)
        Me.Text520.TabIndex = 16175
        Me.Text520.Text = "TextBox1"
        Me.Text520.Visible = False
        '
        'Text518
        '
        Me.Text518.Location = New System.Drawing.Point(637, 639)
        Me.Text518.Margin = New System.Windows.Forms.Padding(0)
        Me.Text518.Name = "Text518"
        Me.Text518.Size = New System.Drawing.Size(58, 22)
        Me.Text518.TabIndex = 16174
        Me.Text518.Text = "TextBox1"
        Me.Text518.Visible = False
        '
        'Text519
        '
        Me.Text519.Location = New System.Drawing.Point(629, 631)
        Me.Text519.Margin = New System.Windows.Forms.Padding(0)
        Me.Text519.Name = "Text519"
        Me.Text519.Size = New System.Drawing.Size(58, 22)
        Me.Text519.TabIndex = 16173
        Me.Text519.Text = "TextBox1"
        Me.Text519.Visible = False
        '
        'Text517
        '
        Me.Text517.Location = New System.Drawing.Point(621, 623)
        Me.Text517.Margin = New System.Windows.Forms.Padding(0)
        Me.Text517.Name = "Text517"
        Me.Text517.Size = New System.Drawing.Size(58, 22)
        Me.Text517.TabIndex = 16172
        Me.Text517.Text = "TextBox1"
        Me.Text517.Visible = False
        '
        'Text516
        '
        Me.Text516.Location = New System.Drawing.Point(613, 615)
        Me.Text516.Margin = New System.Windows.Forms.Padding(0)
        Me.Text516.Name = "Text516"
        Me.Text516.Size = New System.Drawing.Size(58, 22)
        Me.Text516.TabIndex = 16171
        Me.Text516.Text = "TextBox1"
        Me.Text516.Visible = False
        '
        'Text515
        '
        Me.Text515.Location = New System.Drawing.Point(605, 607)
        Me.Text515.Margin = New System.Windows.Forms.Padding(0)
        Me.Text515.Name = "Text515"
        Me.Text515.Size = New System.Drawing.Size(58, 22)
        Me.Text515.TabIndex = 16170
        Me.Text515.Text = "TextBox1"
        Me.Text515.Visible = False
        '
        'Text514
        '
        Me.Text514.Location = New System.Drawing.Point(597, 599)
        Me.Text514.Margin = New System.Windows.Forms.Padding(0)
        Me.Text514.Name = "Text514"
        Me.Text514.Size = New System.Drawing.Size(58, 22)
        Me.Text514.TabIndex = 16169
        Me.Text514.Text = "TextBox1"
        Me.Text514.Visible = False
        '
        'Text513
        '
        Me.Text513.Location = New System.Drawing.Point(589, 591)
        Me.Text513.Margin = New System.Windows.Forms.Padding(0)
        Me.Text513.Name = "Text513"
        Me.Text513.Size = New System.Drawing.Size(58, 22)
        Me.Text513.TabIndex = 16168
        Me.Text513.Text = "TextBox1"
        Me.Text513.Visible = False
        '
        'Text512
        '
        Me.Text512.Location = New System.Drawing.Point(581, 583)
        Me.Text512.Margin = New System.Windows.Forms.Padding(0)
        Me.Text512.Name = "Text512"
        Me.Text512.Size = New System.Drawing.Size(58, 22)
        Me.Text512.TabIndex = 16167
        Me.Text512.Text = "TextBox1"
        Me.Text512.Visible = False
        '
        'Text511
        '
        Me.Text511.Location = New System.Drawing.Point(573, 575)
        Me.Text511.Margin = New System.Windows.Forms.Padding(0)
        Me.Text511.Name = "Text511"
        Me.Text511.Size = New System.Drawing.Size(58, 22)
        Me.Text511.TabIndex = 16166
        Me.Text511.Text = "TextBox1"
        Me.Text511.Visible = False
        '
        'Text510
        '
        Me.Text510.Location = New System.Drawing.Point(565, 567)
        Me.Text510.Margin = New System.Windows.Forms.Padding(0)
        Me.Text510.Name = "Text510"
        Me.Text510.Size = New System.Drawing.Size(58, 22)
        Me.Text510.TabIndex = 16165
        Me.Text510.Text = "TextBox1"
        Me.Text510.Visible = False
        '
        'Text59
        '
        Me.Text59.Location = New System.Drawing.Point(557, 559)
        Me.Text59.Margin = New System.Windows.Forms.Padding(0)
        Me.Text59.Name = "Text59"
        Me.Text59.Size = New System.Drawing.Size(58, 22)
        Me.Text59.TabIndex = 16164
        Me.Text59.Text = "TextBox1"
        Me.Text59.Visible = False
        '
        'Text58
        '
        Me.Text58.Location = New System.Drawing.Point(549, 551)
        Me.Text58.Margin = New System.Windows.Forms.Padding(0)
        Me.Text58.Name = "Text58"
        Me.Text58.Size = New System.Drawing.Size(58, 22)
        Me.Text58.TabIndex = 16163
        Me.Text58.Text = "TextBox1"
        Me.Text58.Visible = False
        '
        'Text57
        '
        Me.Text57.Location = New System.Drawing.Point(541, 543)
        Me.Text57.Margin = New System.Windows.Forms.Padding(0)
        Me.Text57.Name = "Text57"
        Me.Text57.Size = New System.Drawing.Size(58, 22)
        Me.Text57.TabIndex = 16162
        Me.Text57.Text = "TextBox1"
        Me.Text57.Visible = False
        '
        'Text56
        '
        Me.Text56.Location = New System.Drawing.Point(533, 535)
        Me.Text56.Margin = New System.Windows.Forms.Padding(0)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(58, 22)
        Me.Text56.TabIndex = 16161
        Me.Text56.Text = "TextBox1"
        Me.Text56.Visible = False
        '
        'Text55
        '
        Me.Text55.Location = New System.Drawing.Point(525, 527)
        Me.Text55.Margin = New System.Windows.Forms.Padding(0)
        Me.Text55.Name = "Text55"
        Me.Text55.Size = New System.Drawing.Size(58, 22)
        Me.Text55.TabIndex = 16160
        Me.Text55.Text = "TextBox1"
        Me.Text55.Visible = False
        '
        'Text54
        '
        Me.Text54.Location = New System.Drawing.Point(517, 519)
        Me.Text54.Margin = New System.Windows.Forms.Padding(0)
        Me.Text54.Name = "Text54"
        Me.Text54.Size = New System.Drawing.Size(58, 22)
        Me.Text54.TabIndex = 16159
        Me.Text54.Text = "TextBox1"
        Me.Text54.Visible = False
        '
        'Text53
        '
        Me.Text53.Location = New System.Drawing.Point(509, 511)
        Me.Text53.Margin = New System.Windows.Forms.Padding(0)
        Me.Text53.Name = "Text53"
        Me.Text53.Size = New System.Drawing.Size(58, 22)
        Me.Text53.TabIndex = 16158
        Me.Text53.Text = "TextBox1"
        Me.Text53.Visible = False
        '
        'Text52
        '
        Me.Text52.Location = New System.Drawing.Point(501, 503)
        Me.Text52.Margin = New System.Windows.Forms.Padding(0)
        Me.Text52.Name = "Text52"
        Me.Text52.Size = New System.Drawing.Size(58, 22)
        Me.Text52.TabIndex = 16157
        Me.Text52.Text = "TextBox1"
        Me.Text52.Visible = False
        '
        'Text51
        '
        Me.Text51.Location = New System.Drawing.Point(493, 495)
        Me.Text51.Margin = New System.Windows.Forms.Padding(0)
        Me.Text51.Name = "Text51"
        Me.Text51.Size = New System.Drawing.Size(58, 22)
        Me.Text51.TabIndex = 16156
        Me.Text51.Text = "TextBox1"
        Me.Text51.Visible = False
        '
        'Text50
        '
        Me.Text50.Location = New System.Drawing.Point(459, 250)
        Me.Text50.Margin = New System.Windows.Forms.Padding(0)
        Me.Text50.Name = "Text50"
        Me.Text50.Size = New System.Drawing.Size(58, 22)
        Me.Text50.TabIndex = 16155
        Me.Text50.Text = "Text50"
        Me.Text50.Visible = False
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(485, 487)
        Me.Text4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(58, 22)
        Me.Text4110.TabIndex = 16154
        Me.Text4110.Text = "TextBox1"
        Me.Text4110.Visible = False
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(477, 479)
        Me.Text4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(58, 22)
        Me.Text4109.TabIndex = 16153
        Me.Text4109.Text = "TextBox1"
        Me.Text4109.Visible = False
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(469, 471)
        Me.Text4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(58, 22)
        Me.Text4108.TabIndex = 16152
        Me.Text4108.Text = "TextBox1"
        Me.Text4108.Visible = False
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(461, 463)
        Me.Text4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(58, 22)
        Me.Text4107.TabIndex = 16151
        Me.Text4107.Text = "TextBox1"
        Me.Text4107.Visible = False
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(453, 455)
        Me.Text4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(58, 22)
        Me.Text4106.TabIndex = 16150
        Me.Text4106.Text = "TextBox1"
        Me.Text4106.Visible = False
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(445, 447)
        Me.Text4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(58, 22)
        Me.Text4105.TabIndex = 16149
        Me.Text4105.Text = "TextBox1"
        Me.Text4105.Visible = False
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(437, 439)
        Me.Text4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(58, 22)
        Me.Text4104.TabIndex = 16148
        Me.Text4104.Text = "TextBox1"
        Me.Text4104.Visible = False
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(429, 431)
        Me.Text4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(58, 22)
        Me.Text4103.TabIndex = 16147
        Me.Text4103.Text = "TextBox1"
        Me.Text4103.Visible = False
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(421, 423)
        Me.Text4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(58, 22)
        Me.Text4102.TabIndex = 16146
        Me.Text4102.Text = "TextBox1"
        Me.Text4102.Visible = False
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(413, 415)
        Me.Text4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(58, 22)
        Me.Text4101.TabIndex = 16145
        Me.Text4101.Text = "TextBox1"
        Me.Text4101.Visible = False
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(405, 407)
        Me.Text4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(58, 22)
        Me.Text4100.TabIndex = 16144
        Me.Text4100.Text = "TextBox1"
        Me.Text4100.Visible = False
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(397, 399)
        Me.Text499.Margin = New System.Windows.Forms.Padding(0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(58, 22)
        Me.Text499.TabIndex = 16143
        Me.Text499.Text = "TextBox1"
        Me.Text499.Visible = False
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(389, 391)
        Me.Text498.Margin = New System.Windows.Forms.Padding(0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(58, 22)
        Me.Text498.TabIndex = 16142
        Me.Text498.Text = "TextBox1"
        Me.Text498.Visible = False
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(381, 383)
        Me.Text497.Margin = New System.Windows.Forms.Padding(0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(58, 22)
        Me.Text497.TabIndex = 16141
        Me.Text497.Text = "TextBox1"
        Me.Text497.Visible = False
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(373, 375)
        Me.Text496.Margin = New System.Windows.Forms.Padding(0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(58, 22)
        Me.Text496.TabIndex = 16140
        Me.Text496.Text = "TextBox1"
        Me.Text496.Visible = False
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(365, 367)
        Me.Text495.Margin = New System.Windows.Forms.Padding(0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(58, 22)
        Me.Text495.TabIndex = 16139
        Me.Text495.Text = "TextBox1"
        Me.Text495.Visible = False
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(341, 343)
        Me.Text492.Margin = New System.Windows.Forms.Padding(0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(58, 22)
        Me.Text492.TabIndex = 16136
        Me.Text492.Text = "TextBox1"
        Me.Text492.Visible = False
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(277, 279)
        Me.Text484.Margin = New System.Windows.Forms.Padding(0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(58, 22)
        Me.Text484.TabIndex = 16128
        Me.Text484.Text = "TextBox1"
        Me.Text484.Visible = False
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(269, 271)
        Me.Text483.Margin = New System.Windows.Forms.Padding(0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(58, 22)
        Me.Text483.TabIndex = 16127
        Me.Text483.Text = "TextBox1"
        Me.Text483.Visible = False
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(253, 255)
        Me.Text481.Margin = New System.Windows.Forms.Padding(0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(58, 22)
        Me.Text481.TabIndex = 16125
        Me.Text481.Text = "TextBox1"
        Me.Text481.Visible = False
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(261, 263)
        Me.Text482.Margin = New System.Windows.Forms.Padding(0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(58, 22)
        Me.Text482.TabIndex = 16126
        Me.Text482.Text = "TextBox1"
        Me.Text482.Visible = False
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(245, 247)
        Me.Text480.Margin = New System.Windows.Forms.Padding(0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(58, 22)
        Me.Text480.TabIndex = 16124
        Me.Text480.Text = "TextBox1"
        Me.Text480.Visible = False
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(237, 239)
        Me.Text479.Margin = New System.Windows.Forms.Padding(0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(58, 22)
        Me.Text479.TabIndex = 16123
        Me.Text479.Text = "TextBox1"
        Me.Text479.Visible = False
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(229, 231)
        Me.Text478.Margin = New System.Windows.Forms.Padding(0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(58, 22)
        Me.Text478.TabIndex = 16122
        Me.Text478.Text = "TextBox1"
        Me.Text478.Visible = False
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(221, 223)
        Me.Text477.Margin = New System.Windows.Forms.Padding(0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(58, 22)
        Me.Text477.TabIndex = 16121
        Me.Text477.Text = "TextBox1"
        Me.Text477.Visible = False
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(213, 215)
        Me.Text476.Margin = New System.Windows.Forms.Padding(0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(58, 22)
        Me.Text476.TabIndex = 16120
        Me.Text476.Text = "TextBox1"
        Me.Text476.Visible = False
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(205, 207)
        Me.Text475.Margin = New System.Windows.Forms.Padding(0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(58, 22)
        Me.Text475.TabIndex = 16119
        Me.Text475.Text = "TextBox1"
        Me.Text475.Visible = False
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(197, 199)
        Me.Text474.Margin = New System.Windows.Forms.Padding(0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(58, 22)
        Me.Text474.TabIndex = 16118
        Me.Text474.Text = "TextBox1"
        Me.Text474.Visible = False
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(189, 191)
        Me.Text473.Margin = New System.Windows.Forms.Padding(0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(58, 22)
        Me.Text473.TabIndex = 16117
        Me.Text473.Text = "TextBox1"
        Me.Text473.Visible = False
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(181, 183)
        Me.Text472.Margin = New System.Windows.Forms.Padding(0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(58, 22)
        Me.Text472.TabIndex = 16116
        Me.Text472.Text = "TextBox1"
        Me.Text472.Visible = False
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(173, 175)
        Me.Text471.Margin = New System.Windows.Forms.Padding(0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(58, 22)
        Me.Text471.TabIndex = 16115
        Me.Text471.Text = "TextBox1"
        Me.Text471.Visible = False
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(165, 167)
        Me.Text470.Margin = New System.Windows.Forms.Padding(0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(58, 22)
        Me.Text470.TabIndex = 16114
        Me.Text470.Text = "TextBox1"
        Me.Text470.Visible = False
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(157, 159)
        Me.Text469.Margin = New System.Windows.Forms.Padding(0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(58, 22)
        Me.Text469.TabIndex = 16113
        Me.Text469.Text = "TextBox1"
        Me.Text469.Visible = False
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(149, 151)
        Me.Text468.Margin = New System.Windows.Forms.Padding(0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(58, 22)
        Me.Text468.TabIndex = 16112
        Me.Text468.Text = "TextBox1"
        Me.Text468.Visible = False
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(141, 143)
        Me.Text467.Margin = New System.Windows.Forms.Padding(0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(58, 22)
        Me.Text467.TabIndex = 16111
        Me.Text467.Text = "TextBox1"
        Me.Text467.Visible = False
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(133, 135)
        Me.Text466.Margin = New System.Windows.Forms.Padding(0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(58, 22)
        Me.Text466.TabIndex = 16110
        Me.Text466.Text = "TextBox1"
        Me.Text466.Visible = False
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(125, 127)
        Me.Text465.Margin = New System.Windows.Forms.Padding(0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(58, 22)
        Me.Text465.TabIndex = 16109
        Me.Text465.Text = "TextBox1"
        Me.Text465.Visible = False
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(117, 119)
        Me.Text464.Margin = New System.Windows.Forms.Padding(0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(58, 22)
        Me.Text464.TabIndex = 16108
        Me.Text464.Text = "TextBox1"
        Me.Text464.Visible = False
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(109, 111)
        Me.Text463.Margin = New System.Windows.Forms.Padding(0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(58, 22)
        Me.Text463.TabIndex = 16107
        Me.Text463.Text = "TextBox1"
        Me.Text463.Visible = False
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(101, 103)
        Me.Text462.Margin = New System.Windows.Forms.Padding(0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(58, 22)
        Me.Text462.TabIndex = 16106
        Me.Text462.Text = "TextBox1"
        Me.Text462.Visible = False
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(93, 95)
        Me.Text461.Margin = New System.Windows.Forms.Padding(0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(58, 22)
        Me.Text461.TabIndex = 16105
        Me.Text461.Text = "TextBox1"
        Me.Text461.Visible = False
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(85, 87)
        Me.Text460.Margin = New System.Windows.Forms.Padding(0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(58, 22)
        Me.Text460.TabIndex = 16104
        Me.Text460.Text = "TextBox1"
        Me.Text460.Visible = False
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(77, 79)
        Me.Text459.Margin = New System.Windows.Forms.Padding(0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(58, 22)
        Me.Text459.TabIndex = 16103
        Me.Text459.Text = "TextBox1"
        Me.Text459.Visible = False
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(69, 71)
        Me.Text458.Margin = New System.Windows.Forms.Padding(0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(58, 22)
        Me.Text458.TabIndex = 16102
        Me.Text458.Text = "TextBox1"
        Me.Text458.Visible = False
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(61, 63)
        Me.Text457.Margin = New System.Windows.Forms.Padding(0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(58, 22)
        Me.Text457.TabIndex = 16101
        Me.Text457.Text = "TextBox1"
        Me.Text457.Visible = False
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(53, 55)
        Me.Text456.Margin = New System.Windows.Forms.Padding(0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(58, 22)
        Me.Text456.TabIndex = 16100
        Me.Text456.Text = "TextBox1"
        Me.Text456.Visible = False
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(45, 47)
        Me.Text455.Margin = New System.Windows.Forms.Padding(0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(58, 22)
        Me.Text455.TabIndex = 16099
        Me.Text455.Text = "TextBox1"
        Me.Text455.Visible = False
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(37, 39)
        Me.Text454.Margin = New System.Windows.Forms.Padding(0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(58, 22)
        Me.Text454.TabIndex = 16098
        Me.Text454.Text = "TextBox1"
        Me.Text454.Visible = False
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(29, 31)
        Me.Text453.Margin = New System.Windows.Forms.Padding(0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(58, 22)
        Me.Text453.TabIndex = 16097
        Me.Text453.Text = "TextBox1"
        Me.Text453.Visible = False
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(21, 23)
        Me.Text452.Margin = New System.Windows.Forms.Padding(0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(58, 22)
        Me.Text452.TabIndex = 16096
        Me.Text452.Text = "TextBox1"
        Me.Text452.Visible = False
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(13, 15)
        Me.Text451.Margin = New System.Windows.Forms.Padding(0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(58, 22)
        Me.Text451.TabIndex = 16095
        Me.Text451.Text = "TextBox1"
        Me.Text451.Visible = False
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(-3, -1)
        Me.Text449.Margin = New System.Windows.Forms.Padding(0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(58, 22)
        Me.Text449.TabIndex = 16093
        Me.Text449.Text = "TextBox1"
        Me.Text449.Visible = False
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(-11, -9)
        Me.Text448.Margin = New System.Windows.Forms.Padding(0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(58, 22)
        Me.Text448.TabIndex = 16092
        Me.Text448.Text = "TextBox1"
        Me.Text448.Visible = False
        '
        'Text447
        '
        Me.Text447.Location = New System.Drawing.Point(710, 714)
        Me.Text447.Margin = New System.Windows.Forms.Padding(0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(58, 22)
        Me.Text447.TabIndex = 16091
        Me.Text447.Text = "TextBox1"
        Me.Text447.Visible = False
        '
        'Text446
        '
        Me.Text446.Location = New System.Drawing.Point(702, 706)
        Me.Text446.Margin = New System.Windows.Forms.Padding(0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(58, 22)
        Me.Text446.TabIndex = 16090
        Me.Text446.Text = "TextBox1"
        Me.Text446.Visible = False
        '
        'Text445
        '
        Me.Text445.Location = New System.Drawing.Point(694, 698)
        Me.Text445.Margin = New System.Windows.Forms.Padding(0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(58, 22)
        Me.Text445.TabIndex = 16089
        Me.Text445.Text = "TextBox1"
        Me.Text445.Visible = False
        '
        'Text444
        '
        Me.Text444.Location = New System.Drawing.Point(686, 690)
        Me.Text444.Margin = New System.Windows.Forms.Padding(0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(58, 22)
        Me.Text444.TabIndex = 16088
        Me.Text444.Text = "TextBox1"
        Me.Text444.Visible = False
        '
        'Text443
        '
        Me.Text443.Location = New System.Drawing.Point(678, 682)
        Me.Text443.Margin = New System.Windows.Forms.Padding(0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(58, 22)
        Me.Text443.TabIndex = 16087
        Me.Text443.Text = "TextBox1"
        Me.Text443.Visible = False
        '
        'Text442
        '
        Me.Text442.Location = New System.Drawing.Point(670, 674)
        Me.Text442.Margin = New System.Windows.Forms.Padding(0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(58, 22)
        Me.Text442.TabIndex = 16086
        Me.Text442.Text = "TextBox1"
        Me.Text442.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(351, 354)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 15843
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(343, 346)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 15842
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(454, 164)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 15841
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
        Me.DGd9.TabIndex = 15840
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
        Me.DGd1.TabIndex = 15839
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
        Me.FrameStdPk.TabIndex = 16666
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
        Me.FrameDelivery.TabIndex = 16665
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        '
        'CmdItemType
        '
        Me.CmdItemType.Location = New System.Drawing.Point(161, 407)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 16664
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        '
        'CmdMea1
        '
        Me.CmdMea1.Location = New System.Drawing.Point(493, 495)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 16663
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
        Me.FrameItemType.TabIndex = 16661
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        '
        'CmdMea0
        '
        Me.CmdMea0.Location = New System.Drawing.Point(154, 379)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 16662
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
        Me.FramDept.TabIndex = 16660
        Me.FramDept.TabStop = False
        Me.FramDept.Text = "FramDept"
        Me.FramDept.Visible = False
        '
        'Cmd25
        '
        Me.Cmd25.Location = New System.Drawing.Point(378, 379)
        Me.Cmd25.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(51, 20)
        Me.Cmd25.TabIndex = 16659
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
        Me.Cmd24.TabIndex = 16658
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
        Me.FramPage.TabIndex = 16643
        Me.FramPage.TabStop = False
        Me.FramPage.Text = "FramPage"
        Me.FramPage.Visible = False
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
        Me.FramOmk.TabIndex = 16642
        Me.FramOmk.TabStop = False
        Me.FramOmk.Text = "FramOmk"
        Me.FramOmk.Visible = False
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
        Me.FramSign.TabIndex = 16649
        Me.FramSign.TabStop = False
        Me.FramSign.Text = "FramSign"
        Me.FramSign.Visible = False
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
        Me.FramPrtKind.TabIndex = 16648
        Me.FramPrtKind.TabStop = False
        Me.FramPrtKind.Text = "FramPrtKind"
        Me.FramPrtKind.Visible = False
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
        Me.FramWord.TabIndex = 16647
        Me.FramWord.TabStop = False
        Me.FramWord.Text = "FramWord"
        Me.FramWord.Visible = False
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
        Me.FramPaper.TabIndex = 16646
        Me.FramPaper.TabStop = False
        Me.FramPaper.Text = "FramPaper"
        Me.FramPaper.Visible = False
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
        Me.FramDocKind.TabIndex = 16645
        Me.FramDocKind.TabStop = False
        Me.FramDocKind.Text = "FramDocKind"
        Me.FramDocKind.Visible = False
        '
        'CmdReturn
        '
        Me.CmdReturn.Location = New System.Drawing.Point(82, 417)
        Me.CmdReturn.Name = "CmdReturn"
        Me.CmdReturn.Size = New System.Drawing.Size(76, 23)
        Me.CmdReturn.TabIndex = 16641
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
        Me.FrameStk.TabIndex = 16650
        Me.FrameStk.TabStop = False
        Me.FrameStk.Text = "FrameStk"
        Me.FrameStk.Visible = False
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
        Me.FrameAcnt.TabIndex = 16644
        Me.FrameAcnt.TabStop = False
        Me.FrameAcnt.Text = "FrameAcnt"
        Me.FrameAcnt.Visible = False
        '
        'CmdDocKind
        '
        Me.CmdDocKind.Location = New System.Drawing.Point(79, 386)
        Me.CmdDocKind.Name = "CmdDocKind"
        Me.CmdDocKind.Size = New System.Drawing.Size(72, 23)
        Me.CmdDocKind.TabIndex = 16640
        Me.CmdDocKind.Text = "CmdDocKind"
        Me.CmdDocKind.UseVisualStyleBackColor = True
        Me.CmdDocKind.Visible = False
        '
        'CmdDo
        '
        Me.CmdDo.Location = New System.Drawing.Point(81, 355)
        Me.CmdDo.Name = "CmdDo"
        Me.CmdDo.Size = New System.Drawing.Size(64, 21)
        Me.CmdDo.TabIndex = 16639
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
        Me.LabelPirc.TabIndex = 16638
        Me.LabelPirc.Text = "LabelPirc"
        Me.LabelPirc.Visible = False
        '
        'CmdPrtSend
        '
        Me.CmdPrtSend.Location = New System.Drawing.Point(-7, 384)
        Me.CmdPrtSend.Name = "CmdPrtSend"
        Me.CmdPrtSend.Size = New System.Drawing.Size(80, 20)
        Me.CmdPrtSend.TabIndex = 16637
        Me.CmdPrtSend.Text = "CmdPrtSend"
        Me.CmdPrtSend.UseVisualStyleBackColor = True
        Me.CmdPrtSend.Visible = False
        '
        'CmdPrtMore
        '
        Me.CmdPrtMore.Location = New System.Drawing.Point(-8, 350)
        Me.CmdPrtMore.Name = "CmdPrtMore"
        Me.CmdPrtMore.Size = New System.Drawing.Size(81, 24)
        Me.CmdPrtMore.TabIndex = 16636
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
        Me.Label229.TabIndex = 16635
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
        Me.Label228.TabIndex = 16634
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
        Me.Label227.TabIndex = 16633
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
        Me.Label226.TabIndex = 16632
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
        Me.Label225.TabIndex = 16631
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
        Me.Label224.TabIndex = 16630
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
        Me.Label223.TabIndex = 16629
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
        Me.Label222.TabIndex = 16628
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
        Me.Label220.TabIndex = 16626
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
        Me.Label449.TabIndex = 16625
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
        Me.Label447.TabIndex = 16623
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
        Me.Label446.TabIndex = 16622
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
        Me.Label445.TabIndex = 16621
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
        Me.Label444.TabIndex = 16620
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
        Me.Label443.TabIndex = 16619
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
        Me.Label442.TabIndex = 16618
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
        Me.Label441.TabIndex = 16617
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
        Me.Label440.TabIndex = 16616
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
        Me.Label221.TabIndex = 16627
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
        Me.Label448.TabIndex = 16624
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
        Me.FramBnd.TabIndex = 16615
        Me.FramBnd.TabStop = False
        Me.FramBnd.Text = "FramBnd"
        Me.FramBnd.Visible = False
        '
        'LblNbr5
        '
        Me.LblNbr5.AutoSize = True
        Me.LblNbr5.Location = New System.Drawing.Point(-11, -9)
        Me.LblNbr5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr5.Name = "LblNbr5"
        Me.LblNbr5.Size = New System.Drawing.Size(41, 12)
        Me.LblNbr5.TabIndex = 16614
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
        Me.LblNbr4.TabIndex = 16613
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
        Me.LblNbr3.TabIndex = 16612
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
        Me.LblNbr2.TabIndex = 16611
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
        Me.LblNbr1.TabIndex = 16610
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
        Me.LblNbr0.TabIndex = 16609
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
        Me.LblExp20.TabIndex = 16608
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
        Me.LblExp19.TabIndex = 16607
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
        Me.LblExp18.TabIndex = 16606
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
        Me.LblExp17.TabIndex = 16605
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
        Me.LblExp16.TabIndex = 16604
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
        Me.LblExp15.TabIndex = 16603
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
        Me.LblExp14.TabIndex = 16602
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
        Me.LblExp13.TabIndex = 16601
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
        Me.LblExp12.TabIndex = 16600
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
        Me.LblExp11.TabIndex = 16599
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
        Me.LblExp10.TabIndex = 16598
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
        Me.LblExp9.TabIndex = 16597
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
        Me.LblExp8.TabIndex = 16596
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
        Me.LblExp7.TabIndex = 16595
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
        Me.LblExp6.TabIndex = 16594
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
        Me.LblExp5.TabIndex = 16593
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
        Me.LblExp4.TabIndex = 16592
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
        Me.LblExp3.TabIndex = 16591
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
        Me.LblExp2.TabIndex = 16590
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
        Me.LblExp1.TabIndex = 16589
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
        Me.LblExp0.TabIndex = 16588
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
        Me.Label510.TabIndex = 16587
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
        Me.Label59.TabIndex = 16586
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
        Me.Label58.TabIndex = 16585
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
        Me.Label57.TabIndex = 16584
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
        Me.Label56.TabIndex = 16583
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
        Me.Label55.TabIndex = 16582
        Me.Label55.Text = "Label1"
        Me.Label55.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(-11, -9)
        Me.Label54.Margin = New System.Windows.Forms.Padding(0)
    End Sub

End Class
