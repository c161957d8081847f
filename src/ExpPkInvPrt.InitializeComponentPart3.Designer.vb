Partial Class ExpPkInvPrt
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		'
		'Text610
		'
		Me.Text610.Name = "Text610"
		Me.Text610.Size = New System.Drawing.Size(58, 22)
		Me.Text610.TabIndex = 13212
		Me.Text610.Text = "TextBox1"
		Me.Text610.Visible = False
		'
		'Text69
		'
		Me.Text69.Location = New System.Drawing.Point(-11, -9)
		Me.Text69.Margin = New System.Windows.Forms.Padding(0)
		Me.Text69.Name = "Text69"
		Me.Text69.Size = New System.Drawing.Size(58, 22)
		Me.Text69.TabIndex = 13211
		Me.Text69.Text = "TextBox1"
		Me.Text69.Visible = False
		'
		'Text68
		'
		Me.Text68.Location = New System.Drawing.Point(709, 711)
		Me.Text68.Margin = New System.Windows.Forms.Padding(0)
		Me.Text68.Name = "Text68"
		Me.Text68.Size = New System.Drawing.Size(58, 22)
		Me.Text68.TabIndex = 13210
		Me.Text68.Text = "TextBox1"
		Me.Text68.Visible = False
		'
		'Text67
		'
		Me.Text67.Location = New System.Drawing.Point(701, 703)
		Me.Text67.Margin = New System.Windows.Forms.Padding(0)
		Me.Text67.Name = "Text67"
		Me.Text67.Size = New System.Drawing.Size(58, 22)
		Me.Text67.TabIndex = 13209
		Me.Text67.Text = "TextBox1"
		Me.Text67.Visible = False
		'
		'Text66
		'
		Me.Text66.Location = New System.Drawing.Point(693, 695)
		Me.Text66.Margin = New System.Windows.Forms.Padding(0)
		Me.Text66.Name = "Text66"
		Me.Text66.Size = New System.Drawing.Size(58, 22)
		Me.Text66.TabIndex = 13208
		Me.Text66.Text = "TextBox1"
		Me.Text66.Visible = False
		'
		'Text65
		'
		Me.Text65.Location = New System.Drawing.Point(685, 687)
		Me.Text65.Margin = New System.Windows.Forms.Padding(0)
		Me.Text65.Name = "Text65"
		Me.Text65.Size = New System.Drawing.Size(58, 22)
		Me.Text65.TabIndex = 13207
		Me.Text65.Text = "TextBox1"
		Me.Text65.Visible = False
		'
		'Text64
		'
		Me.Text64.Location = New System.Drawing.Point(677, 679)
		Me.Text64.Margin = New System.Windows.Forms.Padding(0)
		Me.Text64.Name = "Text64"
		Me.Text64.Size = New System.Drawing.Size(58, 22)
		Me.Text64.TabIndex = 13206
		Me.Text64.Text = "TextBox1"
		Me.Text64.Visible = False
		'
		'Text63
		'
		Me.Text63.Location = New System.Drawing.Point(669, 671)
		Me.Text63.Margin = New System.Windows.Forms.Padding(0)
		Me.Text63.Name = "Text63"
		Me.Text63.Size = New System.Drawing.Size(58, 22)
		Me.Text63.TabIndex = 13205
		Me.Text63.Text = "TextBox1"
		Me.Text63.Visible = False
		'
		'Text62
		'
		Me.Text62.Location = New System.Drawing.Point(661, 663)
		Me.Text62.Margin = New System.Windows.Forms.Padding(0)
		Me.Text62.Name = "Text62"
		Me.Text62.Size = New System.Drawing.Size(58, 22)
		Me.Text62.TabIndex = 13204
		Me.Text62.Text = "TextBox1"
		Me.Text62.Visible = False
		'
		'Text61
		'
		Me.Text61.Location = New System.Drawing.Point(653, 655)
		Me.Text61.Margin = New System.Windows.Forms.Padding(0)
		Me.Text61.Name = "Text61"
		Me.Text61.Size = New System.Drawing.Size(58, 22)
		Me.Text61.TabIndex = 13203
		Me.Text61.Text = "TextBox1"
		Me.Text61.Visible = False
		'
		'Text60
		'
		Me.Text60.Location = New System.Drawing.Point(457, 274)
		Me.Text60.Margin = New System.Windows.Forms.Padding(0)
		Me.Text60.Name = "Text60"
		Me.Text60.Size = New System.Drawing.Size(58, 22)
		Me.Text60.TabIndex = 13202
		Me.Text60.Text = "Text60"
		Me.Text60.Visible = False
		'
		'Text520
		'
		Me.Text520.Location = New System.Drawing.Point(645, 647)
		Me.Text520.Margin = New System.Windows.Forms.Padding(0)
		Me.Text520.Name = "Text520"
		Me.Text520.Size = New System.Drawing.Size(58, 22)
		Me.Text520.TabIndex = 13201
		Me.Text520.Text = "TextBox1"
		Me.Text520.Visible = False
		'
		'Text518
		'
		Me.Text518.Location = New System.Drawing.Point(637, 639)
		Me.Text518.Margin = New System.Windows.Forms.Padding(0)
		Me.Text518.Name = "Text518"
		Me.Text518.Size = New System.Drawing.Size(58, 22)
		Me.Text518.TabIndex = 13200
		Me.Text518.Text = "TextBox1"
		Me.Text518.Visible = False
		'
		'Text519
		'
		Me.Text519.Location = New System.Drawing.Point(629, 631)
		Me.Text519.Margin = New System.Windows.Forms.Padding(0)
		Me.Text519.Name = "Text519"
		Me.Text519.Size = New System.Drawing.Size(58, 22)
		Me.Text519.TabIndex = 13199
		Me.Text519.Text = "TextBox1"
		Me.Text519.Visible = False
		'
		'Text517
		'
		Me.Text517.Location = New System.Drawing.Point(621, 623)
		Me.Text517.Margin = New System.Windows.Forms.Padding(0)
		Me.Text517.Name = "Text517"
		Me.Text517.Size = New System.Drawing.Size(58, 22)
		Me.Text517.TabIndex = 13198
		Me.Text517.Text = "TextBox1"
		Me.Text517.Visible = False
		'
		'Text516
		'
		Me.Text516.Location = New System.Drawing.Point(613, 615)
		Me.Text516.Margin = New System.Windows.Forms.Padding(0)
		Me.Text516.Name = "Text516"
		Me.Text516.Size = New System.Drawing.Size(58, 22)
		Me.Text516.TabIndex = 13197
		Me.Text516.Text = "TextBox1"
		Me.Text516.Visible = False
		'
		'Text515
		'
		Me.Text515.Location = New System.Drawing.Point(605, 607)
		Me.Text515.Margin = New System.Windows.Forms.Padding(0)
		Me.Text515.Name = "Text515"
		Me.Text515.Size = New System.Drawing.Size(58, 22)
		Me.Text515.TabIndex = 13196
		Me.Text515.Text = "TextBox1"
		Me.Text515.Visible = False
		'
		'Text514
		'
		Me.Text514.Location = New System.Drawing.Point(597, 599)
		Me.Text514.Margin = New System.Windows.Forms.Padding(0)
		Me.Text514.Name = "Text514"
		Me.Text514.Size = New System.Drawing.Size(58, 22)
		Me.Text514.TabIndex = 13195
		Me.Text514.Text = "TextBox1"
		Me.Text514.Visible = False
		'
		'Text513
		'
		Me.Text513.Location = New System.Drawing.Point(589, 591)
		Me.Text513.Margin = New System.Windows.Forms.Padding(0)
		Me.Text513.Name = "Text513"
		Me.Text513.Size = New System.Drawing.Size(58, 22)
		Me.Text513.TabIndex = 13194
		Me.Text513.Text = "TextBox1"
		Me.Text513.Visible = False
		'
		'Text512
		'
		Me.Text512.Location = New System.Drawing.Point(581, 583)
		Me.Text512.Margin = New System.Windows.Forms.Padding(0)
		Me.Text512.Name = "Text512"
		Me.Text512.Size = New System.Drawing.Size(58, 22)
		Me.Text512.TabIndex = 13193
		Me.Text512.Text = "TextBox1"
		Me.Text512.Visible = False
		'
		'Text511
		'
		Me.Text511.Location = New System.Drawing.Point(573, 575)
		Me.Text511.Margin = New System.Windows.Forms.Padding(0)
		Me.Text511.Name = "Text511"
		Me.Text511.Size = New System.Drawing.Size(58, 22)
		Me.Text511.TabIndex = 13192
		Me.Text511.Text = "TextBox1"
		Me.Text511.Visible = False
		'
		'Text510
		'
		Me.Text510.Location = New System.Drawing.Point(565, 567)
		Me.Text510.Margin = New System.Windows.Forms.Padding(0)
		Me.Text510.Name = "Text510"
		Me.Text510.Size = New System.Drawing.Size(58, 22)
		Me.Text510.TabIndex = 13191
		Me.Text510.Text = "TextBox1"
		Me.Text510.Visible = False
		'
		'Text59
		'
		Me.Text59.Location = New System.Drawing.Point(557, 559)
		Me.Text59.Margin = New System.Windows.Forms.Padding(0)
		Me.Text59.Name = "Text59"
		Me.Text59.Size = New System.Drawing.Size(58, 22)
		Me.Text59.TabIndex = 13190
		Me.Text59.Text = "TextBox1"
		Me.Text59.Visible = False
		'
		'Text58
		'
		Me.Text58.Location = New System.Drawing.Point(549, 551)
		Me.Text58.Margin = New System.Windows.Forms.Padding(0)
		Me.Text58.Name = "Text58"
		Me.Text58.Size = New System.Drawing.Size(58, 22)
		Me.Text58.TabIndex = 13189
		Me.Text58.Text = "TextBox1"
		Me.Text58.Visible = False
		'
		'Text57
		'
		Me.Text57.Location = New System.Drawing.Point(541, 543)
		Me.Text57.Margin = New System.Windows.Forms.Padding(0)
		Me.Text57.Name = "Text57"
		Me.Text57.Size = New System.Drawing.Size(58, 22)
		Me.Text57.TabIndex = 13188
		Me.Text57.Text = "TextBox1"
		Me.Text57.Visible = False
		'
		'Text56
		'
		Me.Text56.Location = New System.Drawing.Point(533, 535)
		Me.Text56.Margin = New System.Windows.Forms.Padding(0)
		Me.Text56.Name = "Text56"
		Me.Text56.Size = New System.Drawing.Size(58, 22)
		Me.Text56.TabIndex = 13187
		Me.Text56.Text = "TextBox1"
		Me.Text56.Visible = False
		'
		'Text55
		'
		Me.Text55.Location = New System.Drawing.Point(525, 527)
		Me.Text55.Margin = New System.Windows.Forms.Padding(0)
		Me.Text55.Name = "Text55"
		Me.Text55.Size = New System.Drawing.Size(58, 22)
		Me.Text55.TabIndex = 13186
		Me.Text55.Text = "TextBox1"
		Me.Text55.Visible = False
		'
		'Text54
		'
		Me.Text54.Location = New System.Drawing.Point(517, 519)
		Me.Text54.Margin = New System.Windows.Forms.Padding(0)
		Me.Text54.Name = "Text54"
		Me.Text54.Size = New System.Drawing.Size(58, 22)
		Me.Text54.TabIndex = 13185
		Me.Text54.Text = "TextBox1"
		Me.Text54.Visible = False
		'
		'Text53
		'
		Me.Text53.Location = New System.Drawing.Point(509, 511)
		Me.Text53.Margin = New System.Windows.Forms.Padding(0)
		Me.Text53.Name = "Text53"
		Me.Text53.Size = New System.Drawing.Size(58, 22)
		Me.Text53.TabIndex = 13184
		Me.Text53.Text = "TextBox1"
		Me.Text53.Visible = False
		'
		'Text52
		'
		Me.Text52.Location = New System.Drawing.Point(501, 503)
		Me.Text52.Margin = New System.Windows.Forms.Padding(0)
		Me.Text52.Name = "Text52"
		Me.Text52.Size = New System.Drawing.Size(58, 22)
		Me.Text52.TabIndex = 13183
		Me.Text52.Text = "TextBox1"
		Me.Text52.Visible = False
		'
		'Text51
		'
		Me.Text51.Location = New System.Drawing.Point(493, 495)
		Me.Text51.Margin = New System.Windows.Forms.Padding(0)
		Me.Text51.Name = "Text51"
		Me.Text51.Size = New System.Drawing.Size(58, 22)
		Me.Text51.TabIndex = 13182
		Me.Text51.Text = "TextBox1"
		Me.Text51.Visible = False
		'
		'Text50
		'
		Me.Text50.Location = New System.Drawing.Point(459, 250)
		Me.Text50.Margin = New System.Windows.Forms.Padding(0)
		Me.Text50.Name = "Text50"
		Me.Text50.Size = New System.Drawing.Size(58, 22)
		Me.Text50.TabIndex = 13181
		Me.Text50.Text = "Text50"
		Me.Text50.Visible = False
		'
		'Text4110
		'
		Me.Text4110.Location = New System.Drawing.Point(485, 487)
		Me.Text4110.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4110.Name = "Text4110"
		Me.Text4110.Size = New System.Drawing.Size(58, 22)
		Me.Text4110.TabIndex = 13180
		Me.Text4110.Text = "TextBox1"
		Me.Text4110.Visible = False
		'
		'Text4109
		'
		Me.Text4109.Location = New System.Drawing.Point(477, 479)
		Me.Text4109.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4109.Name = "Text4109"
		Me.Text4109.Size = New System.Drawing.Size(58, 22)
		Me.Text4109.TabIndex = 13179
		Me.Text4109.Text = "TextBox1"
		Me.Text4109.Visible = False
		'
		'Text4108
		'
		Me.Text4108.Location = New System.Drawing.Point(469, 471)
		Me.Text4108.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4108.Name = "Text4108"
		Me.Text4108.Size = New System.Drawing.Size(58, 22)
		Me.Text4108.TabIndex = 13178
		Me.Text4108.Text = "TextBox1"
		Me.Text4108.Visible = False
		'
		'Text4107
		'
		Me.Text4107.Location = New System.Drawing.Point(461, 463)
		Me.Text4107.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4107.Name = "Text4107"
		Me.Text4107.Size = New System.Drawing.Size(58, 22)
		Me.Text4107.TabIndex = 13177
		Me.Text4107.Text = "TextBox1"
		Me.Text4107.Visible = False
		'
		'Text4106
		'
		Me.Text4106.Location = New System.Drawing.Point(453, 455)
		Me.Text4106.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4106.Name = "Text4106"
		Me.Text4106.Size = New System.Drawing.Size(58, 22)
		Me.Text4106.TabIndex = 13176
		Me.Text4106.Text = "TextBox1"
		Me.Text4106.Visible = False
		'
		'Text4105
		'
		Me.Text4105.Location = New System.Drawing.Point(445, 447)
		Me.Text4105.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4105.Name = "Text4105"
		Me.Text4105.Size = New System.Drawing.Size(58, 22)
		Me.Text4105.TabIndex = 13175
		Me.Text4105.Text = "TextBox1"
		Me.Text4105.Visible = False
		'
		'Text4104
		'
		Me.Text4104.Location = New System.Drawing.Point(437, 439)
		Me.Text4104.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4104.Name = "Text4104"
		Me.Text4104.Size = New System.Drawing.Size(58, 22)
		Me.Text4104.TabIndex = 13174
		Me.Text4104.Text = "TextBox1"
		Me.Text4104.Visible = False
		'
		'Text4103
		'
		Me.Text4103.Location = New System.Drawing.Point(429, 431)
		Me.Text4103.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4103.Name = "Text4103"
		Me.Text4103.Size = New System.Drawing.Size(58, 22)
		Me.Text4103.TabIndex = 13173
		Me.Text4103.Text = "TextBox1"
		Me.Text4103.Visible = False
		'
		'Text4102
		'
		Me.Text4102.Location = New System.Drawing.Point(421, 423)
		Me.Text4102.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4102.Name = "Text4102"
		Me.Text4102.Size = New System.Drawing.Size(58, 22)
		Me.Text4102.TabIndex = 13172
		Me.Text4102.Text = "TextBox1"
		Me.Text4102.Visible = False
		'
		'Text4101
		'
		Me.Text4101.Location = New System.Drawing.Point(413, 415)
		Me.Text4101.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4101.Name = "Text4101"
		Me.Text4101.Size = New System.Drawing.Size(58, 22)
		Me.Text4101.TabIndex = 13171
		Me.Text4101.Text = "TextBox1"
		Me.Text4101.Visible = False
		'
		'Text4100
		'
		Me.Text4100.Location = New System.Drawing.Point(405, 407)
		Me.Text4100.Margin = New System.Windows.Forms.Padding(0)
		Me.Text4100.Name = "Text4100"
		Me.Text4100.Size = New System.Drawing.Size(58, 22)
		Me.Text4100.TabIndex = 13170
		Me.Text4100.Text = "TextBox1"
		Me.Text4100.Visible = False
		'
		'Text499
		'
		Me.Text499.Location = New System.Drawing.Point(397, 399)
		Me.Text499.Margin = New System.Windows.Forms.Padding(0)
		Me.Text499.Name = "Text499"
		Me.Text499.Size = New System.Drawing.Size(58, 22)
		Me.Text499.TabIndex = 13169
		Me.Text499.Text = "TextBox1"
		Me.Text499.Visible = False
		'
		'Text498
		'
		Me.Text498.Location = New System.Drawing.Point(389, 391)
		Me.Text498.Margin = New System.Windows.Forms.Padding(0)
		Me.Text498.Name = "Text498"
		Me.Text498.Size = New System.Drawing.Size(58, 22)
		Me.Text498.TabIndex = 13168
		Me.Text498.Text = "TextBox1"
		Me.Text498.Visible = False
		'
		'Text497
		'
		Me.Text497.Location = New System.Drawing.Point(381, 383)
		Me.Text497.Margin = New System.Windows.Forms.Padding(0)
		Me.Text497.Name = "Text497"
		Me.Text497.Size = New System.Drawing.Size(58, 22)
		Me.Text497.TabIndex = 13167
		Me.Text497.Text = "TextBox1"
		Me.Text497.Visible = False
		'
		'Text496
		'
		Me.Text496.Location = New System.Drawing.Point(373, 375)
		Me.Text496.Margin = New System.Windows.Forms.Padding(0)
		Me.Text496.Name = "Text496"
		Me.Text496.Size = New System.Drawing.Size(58, 22)
		Me.Text496.TabIndex = 13166
		Me.Text496.Text = "TextBox1"
		Me.Text496.Visible = False
		'
		'Text495
		'
		Me.Text495.Location = New System.Drawing.Point(365, 367)
		Me.Text495.Margin = New System.Windows.Forms.Padding(0)
		Me.Text495.Name = "Text495"
		Me.Text495.Size = New System.Drawing.Size(58, 22)
		Me.Text495.TabIndex = 13165
		Me.Text495.Text = "TextBox1"
		Me.Text495.Visible = False
		'
		'Text494
		'
		Me.Text494.Location = New System.Drawing.Point(357, 359)
		Me.Text494.Margin = New System.Windows.Forms.Padding(0)
		Me.Text494.Name = "Text494"
		Me.Text494.Size = New System.Drawing.Size(58, 22)
		Me.Text494.TabIndex = 13164
		Me.Text494.Text = "TextBox1"
		Me.Text494.Visible = False
		'
		'Text493
		'
		Me.Text493.Location = New System.Drawing.Point(349, 351)
		Me.Text493.Margin = New System.Windows.Forms.Padding(0)
		Me.Text493.Name = "Text493"
		Me.Text493.Size = New System.Drawing.Size(58, 22)
		Me.Text493.TabIndex = 13163
		Me.Text493.Text = "TextBox1"
		Me.Text493.Visible = False
		'
		'Text492
		'
		Me.Text492.Location = New System.Drawing.Point(341, 343)
		Me.Text492.Margin = New System.Windows.Forms.Padding(0)
		Me.Text492.Name = "Text492"
		Me.Text492.Size = New System.Drawing.Size(58, 22)
		Me.Text492.TabIndex = 13162
		Me.Text492.Text = "TextBox1"
		Me.Text492.Visible = False
		'
		'Text491
		'
		Me.Text491.Location = New System.Drawing.Point(333, 335)
		Me.Text491.Margin = New System.Windows.Forms.Padding(0)
		Me.Text491.Name = "Text491"
		Me.Text491.Size = New System.Drawing.Size(58, 22)
		Me.Text491.TabIndex = 13161
		Me.Text491.Text = "TextBox1"
		Me.Text491.Visible = False
		'
		'Text490
		'
		Me.Text490.Location = New System.Drawing.Point(325, 327)
		Me.Text490.Margin = New System.Windows.Forms.Padding(0)
		Me.Text490.Name = "Text490"
		Me.Text490.Size = New System.Drawing.Size(58, 22)
		Me.Text490.TabIndex = 13160
		Me.Text490.Text = "TextBox1"
		Me.Text490.Visible = False
		'
		'Text489
		'
		Me.Text489.Location = New System.Drawing.Point(317, 319)
		Me.Text489.Margin = New System.Windows.Forms.Padding(0)
		Me.Text489.Name = "Text489"
		Me.Text489.Size = New System.Drawing.Size(58, 22)
		Me.Text489.TabIndex = 13159
		Me.Text489.Text = "TextBox1"
		Me.Text489.Visible = False
		'
		'Text488
		'
		Me.Text488.Location = New System.Drawing.Point(309, 311)
		Me.Text488.Margin = New System.Windows.Forms.Padding(0)
		Me.Text488.Name = "Text488"
		Me.Text488.Size = New System.Drawing.Size(58, 22)
		Me.Text488.TabIndex = 13158
		Me.Text488.Text = "TextBox1"
		Me.Text488.Visible = False
		'
		'Text487
		'
		Me.Text487.Location = New System.Drawing.Point(301, 303)
		Me.Text487.Margin = New System.Windows.Forms.Padding(0)
		Me.Text487.Name = "Text487"
		Me.Text487.Size = New System.Drawing.Size(58, 22)
		Me.Text487.TabIndex = 13157
		Me.Text487.Text = "TextBox1"
		Me.Text487.Visible = False
		'
		'Text486
		'
		Me.Text486.Location = New System.Drawing.Point(293, 295)
		Me.Text486.Margin = New System.Windows.Forms.Padding(0)
		Me.Text486.Name = "Text486"
		Me.Text486.Size = New System.Drawing.Size(58, 22)
		Me.Text486.TabIndex = 13156
		Me.Text486.Text = "TextBox1"
		Me.Text486.Visible = False
		'
		'Text485
		'
		Me.Text485.Location = New System.Drawing.Point(285, 287)
		Me.Text485.Margin = New System.Windows.Forms.Padding(0)
		Me.Text485.Name = "Text485"
		Me.Text485.Size = New System.Drawing.Size(58, 22)
		Me.Text485.TabIndex = 13155
		Me.Text485.Text = "TextBox1"
		Me.Text485.Visible = False
		'
		'Text484
		'
		Me.Text484.Location = New System.Drawing.Point(277, 279)
		Me.Text484.Margin = New System.Windows.Forms.Padding(0)
		Me.Text484.Name = "Text484"
		Me.Text484.Size = New System.Drawing.Size(58, 22)
		Me.Text484.TabIndex = 13154
		Me.Text484.Text = "TextBox1"
		Me.Text484.Visible = False
		'
		'Text483
		'
		Me.Text483.Location = New System.Drawing.Point(269, 271)
		Me.Text483.Margin = New System.Windows.Forms.Padding(0)
		Me.Text483.Name = "Text483"
		Me.Text483.Size = New System.Drawing.Size(58, 22)
		Me.Text483.TabIndex = 13153
		Me.Text483.Text = "TextBox1"
		Me.Text483.Visible = False
		'
		'Text481
		'
		Me.Text481.Location = New System.Drawing.Point(253, 255)
		Me.Text481.Margin = New System.Windows.Forms.Padding(0)
		Me.Text481.Name = "Text481"
		Me.Text481.Size = New System.Drawing.Size(58, 22)
		Me.Text481.TabIndex = 13151
		Me.Text481.Text = "TextBox1"
		Me.Text481.Visible = False
		'
		'Text482
		'
		Me.Text482.Location = New System.Drawing.Point(261, 263)
		Me.Text482.Margin = New System.Windows.Forms.Padding(0)
		Me.Text482.Name = "Text482"
		Me.Text482.Size = New System.Drawing.Size(58, 22)
		Me.Text482.TabIndex = 13152
		Me.Text482.Text = "TextBox1"
		Me.Text482.Visible = False
		'
		'Text480
		'
		Me.Text480.Location = New System.Drawing.Point(245, 247)
		Me.Text480.Margin = New System.Windows.Forms.Padding(0)
		Me.Text480.Name = "Text480"
		Me.Text480.Size = New System.Drawing.Size(58, 22)
		Me.Text480.TabIndex = 13150
		Me.Text480.Text = "TextBox1"
		Me.Text480.Visible = False
		'
		'Text479
		'
		Me.Text479.Location = New System.Drawing.Point(237, 239)
		Me.Text479.Margin = New System.Windows.Forms.Padding(0)
		Me.Text479.Name = "Text479"
		Me.Text479.Size = New System.Drawing.Size(58, 22)
		Me.Text479.TabIndex = 13149
		Me.Text479.Text = "TextBox1"
		Me.Text479.Visible = False
		'
		'Text478
		'
		Me.Text478.Location = New System.Drawing.Point(229, 231)
		Me.Text478.Margin = New System.Windows.Forms.Padding(0)
		Me.Text478.Name = "Text478"
		Me.Text478.Size = New System.Drawing.Size(58, 22)
		Me.Text478.TabIndex = 13148
		Me.Text478.Text = "TextBox1"
		Me.Text478.Visible = False
		'
		'Text477
		'
		Me.Text477.Location = New System.Drawing.Point(221, 223)
		Me.Text477.Margin = New System.Windows.Forms.Padding(0)
		Me.Text477.Name = "Text477"
		Me.Text477.Size = New System.Drawing.Size(58, 22)
		Me.Text477.TabIndex = 13147
		Me.Text477.Text = "TextBox1"
		Me.Text477.Visible = False
		'
		'Text476
		'
		Me.Text476.Location = New System.Drawing.Point(213, 215)
		Me.Text476.Margin = New System.Windows.Forms.Padding(0)
		Me.Text476.Name = "Text476"
		Me.Text476.Size = New System.Drawing.Size(58, 22)
		Me.Text476.TabIndex = 13146
		Me.Text476.Text = "TextBox1"
		Me.Text476.Visible = False
		'
		'Text475
		'
		Me.Text475.Location = New System.Drawing.Point(205, 207)
		Me.Text475.Margin = New System.Windows.Forms.Padding(0)
		Me.Text475.Name = "Text475"
		Me.Text475.Size = New System.Drawing.Size(58, 22)
		Me.Text475.TabIndex = 13145
		Me.Text475.Text = "TextBox1"
		Me.Text475.Visible = False
		'
		'Text474
		'
		Me.Text474.Location = New System.Drawing.Point(197, 199)
		Me.Text474.Margin = New System.Windows.Forms.Padding(0)
		Me.Text474.Name = "Text474"
		Me.Text474.Size = New System.Drawing.Size(58, 22)
		Me.Text474.TabIndex = 13144
		Me.Text474.Text = "TextBox1"
		Me.Text474.Visible = False
		'
		'Text473
		'
		Me.Text473.Location = New System.Drawing.Point(189, 191)
		Me.Text473.Margin = New System.Windows.Forms.Padding(0)
		Me.Text473.Name = "Text473"
		Me.Text473.Size = New System.Drawing.Size(58, 22)
		Me.Text473.TabIndex = 13143
		Me.Text473.Text = "TextBox1"
		Me.Text473.Visible = False
		'
		'Text472
		'
		Me.Text472.Location = New System.Drawing.Point(181, 183)
		Me.Text472.Margin = New System.Windows.Forms.Padding(0)
		Me.Text472.Name = "Text472"
		Me.Text472.Size = New System.Drawing.Size(58, 22)
		Me.Text472.TabIndex = 13142
		Me.Text472.Text = "TextBox1"
		Me.Text472.Visible = False
		'
		'Text471
		'
		Me.Text471.Location = New System.Drawing.Point(173, 175)
		Me.Text471.Margin = New System.Windows.Forms.Padding(0)
		Me.Text471.Name = "Text471"
		Me.Text471.Size = New System.Drawing.Size(58, 22)
		Me.Text471.TabIndex = 13141
		Me.Text471.Text = "TextBox1"
		Me.Text471.Visible = False
		'
		'Text470
		'
		Me.Text470.Location = New System.Drawing.Point(165, 167)
		Me.Text470.Margin = New System.Windows.Forms.Padding(0)
		Me.Text470.Name = "Text470"
		Me.Text470.Size = New System.Drawing.Size(58, 22)
		Me.Text470.TabIndex = 13140
		Me.Text470.Text = "TextBox1"
		Me.Text470.Visible = False
		'
		'Text469
		'
		Me.Text469.Location = New System.Drawing.Point(157, 159)
		Me.Text469.Margin = New System.Windows.Forms.Padding(0)
		Me.Text469.Name = "Text469"
		Me.Text469.Size = New System.Drawing.Size(58, 22)
		Me.Text469.TabIndex = 13139
		Me.Text469.Text = "TextBox1"
		Me.Text469.Visible = False
		'
		'Text468
		'
		Me.Text468.Location = New System.Drawing.Point(149, 151)
		Me.Text468.Margin = New System.Windows.Forms.Padding(0)
		Me.Text468.Name = "Text468"
		Me.Text468.Size = New System.Drawing.Size(58, 22)
		Me.Text468.TabIndex = 13138
		Me.Text468.Text = "TextBox1"
		Me.Text468.Visible = False
		'
		'Text467
		'
		Me.Text467.Location = New System.Drawing.Point(141, 143)
		Me.Text467.Margin = New System.Windows.Forms.Padding(0)
		Me.Text467.Name = "Text467"
		Me.Text467.Size = New System.Drawing.Size(58, 22)
		Me.Text467.TabIndex = 13137
		Me.Text467.Text = "TextBox1"
		Me.Text467.Visible = False
		'
		'Text466
		'
		Me.Text466.Location = New System.Drawing.Point(133, 135)
		Me.Text466.Margin = New System.Windows.Forms.Padding(0)
		Me.Text466.Name = "Text466"
		Me.Text466.Size = New System.Drawing.Size(58, 22)
		Me.Text466.TabIndex = 13136
		Me.Text466.Text = "TextBox1"
		Me.Text466.Visible = False
		'
		'Text465
		'
		Me.Text465.Location = New System.Drawing.Point(125, 127)
		Me.Text465.Margin = New System.Windows.Forms.Padding(0)
		Me.Text465.Name = "Text465"
		Me.Text465.Size = New System.Drawing.Size(58, 22)
		Me.Text465.TabIndex = 13135
		Me.Text465.Text = "TextBox1"
		Me.Text465.Visible = False
		'
		'Text464
		'
		Me.Text464.Location = New System.Drawing.Point(117, 119)
		Me.Text464.Margin = New System.Windows.Forms.Padding(0)
		Me.Text464.Name = "Text464"
		Me.Text464.Size = New System.Drawing.Size(58, 22)
		Me.Text464.TabIndex = 13134
		Me.Text464.Text = "TextBox1"
		Me.Text464.Visible = False
		'
		'Text463
		'
		Me.Text463.Location = New System.Drawing.Point(109, 111)
		Me.Text463.Margin = New System.Windows.Forms.Padding(0)
		Me.Text463.Name = "Text463"
		Me.Text463.Size = New System.Drawing.Size(58, 22)
		Me.Text463.TabIndex = 13133
		Me.Text463.Text = "TextBox1"
		Me.Text463.Visible = False
		'
		'Text462
		'
		Me.Text462.Location = New System.Drawing.Point(101, 103)
		Me.Text462.Margin = New System.Windows.Forms.Padding(0)
		Me.Text462.Name = "Text462"
		Me.Text462.Size = New System.Drawing.Size(58, 22)
		Me.Text462.TabIndex = 13132
		Me.Text462.Text = "TextBox1"
		Me.Text462.Visible = False
		'
		'Text461
		'
		Me.Text461.Location = New System.Drawing.Point(93, 95)
		Me.Text461.Margin = New System.Windows.Forms.Padding(0)
		Me.Text461.Name = "Text461"
		Me.Text461.Size = New System.Drawing.Size(58, 22)
		Me.Text461.TabIndex = 13131
		Me.Text461.Text = "TextBox1"
		Me.Text461.Visible = False
		'
		'Text460
		'
		Me.Text460.Location = New System.Drawing.Point(85, 87)
		Me.Text460.Margin = New System.Windows.Forms.Padding(0)
		Me.Text460.Name = "Text460"
		Me.Text460.Size = New System.Drawing.Size(58, 22)
		Me.Text460.TabIndex = 13130
		Me.Text460.Text = "TextBox1"
		Me.Text460.Visible = False
		'
		'Text459
		'
		Me.Text459.Location = New System.Drawing.Point(77, 79)
		Me.Text459.Margin = New System.Windows.Forms.Padding(0)
		Me.Text459.Name = "Text459"
		Me.Text459.Size = New System.Drawing.Size(58, 22)
		Me.Text459.TabIndex = 13129
		Me.Text459.Text = "TextBox1"
		Me.Text459.Visible = False
		'
		'Text458
		'
		Me.Text458.Location = New System.Drawing.Point(69, 71)
		Me.Text458.Margin = New System.Windows.Forms.Padding(0)
		Me.Text458.Name = "Text458"
		Me.Text458.Size = New System.Drawing.Size(58, 22)
		Me.Text458.TabIndex = 13128
		Me.Text458.Text = "TextBox1"
		Me.Text458.Visible = False
		'
		'Text457
		'
		Me.Text457.Location = New System.Drawing.Point(61, 63)
		Me.Text457.Margin = New System.Windows.Forms.Padding(0)
		Me.Text457.Name = "Text457"
		Me.Text457.Size = New System.Drawing.Size(58, 22)
		Me.Text457.TabIndex = 13127
		Me.Text457.Text = "TextBox1"
		Me.Text457.Visible = False
		'
		'Text456
		'
		Me.Text456.Location = New System.Drawing.Point(53, 55)
		Me.Text456.Margin = New System.Windows.Forms.Padding(0)
		Me.Text456.Name = "Text456"
		Me.Text456.Size = New System.Drawing.Size(58, 22)
		Me.Text456.TabIndex = 13126
		Me.Text456.Text = "TextBox1"
		Me.Text456.Visible = False
		'
		'Text455
		'
		Me.Text455.Location = New System.Drawing.Point(45, 47)
		Me.Text455.Margin = New System.Windows.Forms.Padding(0)
		Me.Text455.Name = "Text455"
		Me.Text455.Size = New System.Drawing.Size(58, 22)
		Me.Text455.TabIndex = 13125
		Me.Text455.Text = "TextBox1"
		Me.Text455.Visible = False
		'
		'Text454
		'
		Me.Text454.Location = New System.Drawing.Point(37, 39)
		Me.Text454.Margin = New System.Windows.Forms.Padding(0)
		Me.Text454.Name = "Text454"
		Me.Text454.Size = New System.Drawing.Size(58, 22)
		Me.Text454.TabIndex = 13124
		Me.Text454.Text = "TextBox1"
		Me.Text454.Visible = False
		'
		'Text453
		'
		Me.Text453.Location = New System.Drawing.Point(29, 31)
		Me.Text453.Margin = New System.Windows.Forms.Padding(0)
		Me.Text453.Name = "Text453"
		Me.Text453.Size = New System.Drawing.Size(58, 22)
		Me.Text453.TabIndex = 13123
		Me.Text453.Text = "TextBox1"
		Me.Text453.Visible = False
		'
		'Text452
		'
		Me.Text452.Location = New System.Drawing.Point(21, 23)
		Me.Text452.Margin = New System.Windows.Forms.Padding(0)
		Me.Text452.Name = "Text452"
		Me.Text452.Size = New System.Drawing.Size(58, 22)
		Me.Text452.TabIndex = 13122
		Me.Text452.Text = "TextBox1"
		Me.Text452.Visible = False
		'
		'Text451
		'
		Me.Text451.Location = New System.Drawing.Point(13, 15)
		Me.Text451.Margin = New System.Windows.Forms.Padding(0)
		Me.Text451.Name = "Text451"
		Me.Text451.Size = New System.Drawing.Size(58, 22)
		Me.Text451.TabIndex = 13121
		Me.Text451.Text = "TextBox1"
		Me.Text451.Visible = False
		'
		'Text450
		'
		Me.Text450.Location = New System.Drawing.Point(5, 7)
		Me.Text450.Margin = New System.Windows.Forms.Padding(0)
		Me.Text450.Name = "Text450"
		Me.Text450.Size = New System.Drawing.Size(58, 22)
		Me.Text450.TabIndex = 13120
		Me.Text450.Text = "TextBox1"
		Me.Text450.Visible = False
		'
		'Text449
		'
		Me.Text449.Location = New System.Drawing.Point(-3, -1)
		Me.Text449.Margin = New System.Windows.Forms.Padding(0)
		Me.Text449.Name = "Text449"
		Me.Text449.Size = New System.Drawing.Size(58, 22)
		Me.Text449.TabIndex = 13119
		Me.Text449.Text = "TextBox1"
		Me.Text449.Visible = False
		'
		'Text448
		'
		Me.Text448.Location = New System.Drawing.Point(-11, -9)
		Me.Text448.Margin = New System.Windows.Forms.Padding(0)
		Me.Text448.Name = "Text448"
		Me.Text448.Size = New System.Drawing.Size(58, 22)
		Me.Text448.TabIndex = 13118
		Me.Text448.Text = "TextBox1"
		Me.Text448.Visible = False
		'
		'Text447
		'
		Me.Text447.Location = New System.Drawing.Point(710, 714)
		Me.Text447.Margin = New System.Windows.Forms.Padding(0)
		Me.Text447.Name = "Text447"
		Me.Text447.Size = New System.Drawing.Size(58, 22)
		Me.Text447.TabIndex = 13117
		Me.Text447.Text = "TextBox1"
		Me.Text447.Visible = False
		'
		'Text446
		'
		Me.Text446.Location = New System.Drawing.Point(702, 706)
		Me.Text446.Margin = New System.Windows.Forms.Padding(0)
		Me.Text446.Name = "Text446"
		Me.Text446.Size = New System.Drawing.Size(58, 22)
		Me.Text446.TabIndex = 13116
		Me.Text446.Text = "TextBox1"
		Me.Text446.Visible = False
		'
		'Text445
		'
		Me.Text445.Location = New System.Drawing.Point(694, 698)
		Me.Text445.Margin = New System.Windows.Forms.Padding(0)
		Me.Text445.Name = "Text445"
		Me.Text445.Size = New System.Drawing.Size(58, 22)
		Me.Text445.TabIndex = 13115
		Me.Text445.Text = "TextBox1"
		Me.Text445.Visible = False
		'
		'Text444
		'
		Me.Text444.Location = New System.Drawing.Point(686, 690)
		Me.Text444.Margin = New System.Windows.Forms.Padding(0)
		Me.Text444.Name = "Text444"
		Me.Text444.Size = New System.Drawing.Size(58, 22)
		Me.Text444.TabIndex = 13114
		Me.Text444.Text = "TextBox1"
		Me.Text444.Visible = False
		'
		'Text443
		'
		Me.Text443.Location = New System.Drawing.Point(678, 682)
		Me.Text443.Margin = New System.Windows.Forms.Padding(0)
		Me.Text443.Name = "Text443"
		Me.Text443.Size = New System.Drawing.Size(58, 22)
		Me.Text443.TabIndex = 13113
		Me.Text443.Text = "TextBox1"
		Me.Text443.Visible = False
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
		'Text442
		'
		Me.Text442.Location = New System.Drawing.Point(670, 674)
		Me.Text442.Margin = New System.Windows.Forms.Padding(0)
		Me.Text442.Name = "Text442"
		Me.Text442.Size = New System.Drawing.Size(58, 22)
		Me.Text442.TabIndex = 13112
		Me.Text442.Text = "TextBox1"
		Me.Text442.Visible = False
		'
		'FDialog1
		'
		Me.FDialog1.FileName = "OpenFileDialog1"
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
		'Text441
		'
		Me.Text441.Location = New System.Drawing.Point(662, 666)
		Me.Text441.Margin = New System.Windows.Forms.Padding(0)
		Me.Text441.Name = "Text441"
		Me.Text441.Size = New System.Drawing.Size(58, 22)
		Me.Text441.TabIndex = 13111
		Me.Text441.Text = "TextBox1"
		Me.Text441.Visible = False
		'
		'Text440
		'
		Me.Text440.Location = New System.Drawing.Point(654, 658)
		Me.Text440.Margin = New System.Windows.Forms.Padding(0)
		Me.Text440.Name = "Text440"
		Me.Text440.Size = New System.Drawing.Size(58, 22)
		Me.Text440.TabIndex = 13110
		Me.Text440.Text = "TextBox1"
		Me.Text440.Visible = False
		'
		'Text439
		'
		Me.Text439.Location = New System.Drawing.Point(646, 650)
		Me.Text439.Margin = New System.Windows.Forms.Padding(0)
		Me.Text439.Name = "Text439"
		Me.Text439.Size = New System.Drawing.Size(58, 22)
		Me.Text439.TabIndex = 13109
		Me.Text439.Text = "TextBox1"
		Me.Text439.Visible = False
		'
		'Text438
		'
		Me.Text438.Location = New System.Drawing.Point(638, 642)
		Me.Text438.Margin = New System.Windows.Forms.Padding(0)
		Me.Text438.Name = "Text438"
		Me.Text438.Size = New System.Drawing.Size(58, 22)
		Me.Text438.TabIndex = 13108
		Me.Text438.Text = "TextBox1"
		Me.Text438.Visible = False
		'
		'Text437
		'
		Me.Text437.Location = New System.Drawing.Point(630, 634)
		Me.Text437.Margin = New System.Windows.Forms.Padding(0)
		Me.Text437.Name = "Text437"
		Me.Text437.Size = New System.Drawing.Size(58, 22)
		Me.Text437.TabIndex = 13107
		Me.Text437.Text = "TextBox1"
		Me.Text437.Visible = False
		'
		'Text436
		'
		Me.Text436.Location = New System.Drawing.Point(622, 626)
		Me.Text436.Margin = New System.Windows.Forms.Padding(0)
		Me.Text436.Name = "Text436"
		Me.Text436.Size = New System.Drawing.Size(58, 22)
		Me.Text436.TabIndex = 13106
		Me.Text436.Text = "TextBox1"
		Me.Text436.Visible = False
		'
		'Text435
		'
		Me.Text435.Location = New System.Drawing.Point(614, 618)
		Me.Text435.Margin = New System.Windows.Forms.Padding(0)
		Me.Text435.Name = "Text435"
		Me.Text435.Size = New System.Drawing.Size(58, 22)
		Me.Text435.TabIndex = 13105
		Me.Text435.Text = "TextBox1"
		Me.Text435.Visible = False
		'
		'Text434
		'
		Me.Text434.Location = New System.Drawing.Point(606, 610)
		Me.Text434.Margin = New System.Windows.Forms.Padding(0)
		Me.Text434.Name = "Text434"
		Me.Text434.Size = New System.Drawing.Size(58, 22)
		Me.Text434.TabIndex = 13104
		Me.Text434.Text = "TextBox1"
		Me.Text434.Visible = False
		'
		'Text433
		'
		Me.Text433.Location = New System.Drawing.Point(598, 602)
		Me.Text433.Margin = New System.Windows.Forms.Padding(0)
		Me.Text433.Name = "Text433"
		Me.Text433.Size = New System.Drawing.Size(58, 22)
		Me.Text433.TabIndex = 13103
		Me.Text433.Text = "TextBox1"
		Me.Text433.Visible = False
		'
		'Text432
		'
		Me.Text432.Location = New System.Drawing.Point(590, 594)
		Me.Text432.Margin = New System.Windows.Forms.Padding(0)
		Me.Text432.Name = "Text432"
		Me.Text432.Size = New System.Drawing.Size(58, 22)
		Me.Text432.TabIndex = 13102
		Me.Text432.Text = "TextBox1"
		Me.Text432.Visible = False
		'
		'Text431
		'
		Me.Text431.Location = New System.Drawing.Point(582, 586)
		Me.Text431.Margin = New System.Windows.Forms.Padding(0)
		Me.Text431.Name = "Text431"
		Me.Text431.Size = New System.Drawing.Size(58, 22)
		Me.Text431.TabIndex = 13101
		Me.Text431.Text = "TextBox1"
		Me.Text431.Visible = False
		'
		'Text430
		'
		Me.Text430.Location = New System.Drawing.Point(574, 578)
		Me.Text430.Margin = New System.Windows.Forms.Padding(0)
		Me.Text430.Name = "Text430"
		Me.Text430.Size = New System.Drawing.Size(58, 22)
		Me.Text430.TabIndex = 13100
		Me.Text430.Text = "TextBox1"
		Me.Text430.Visible = False
		'
		'Text429
		'
		Me.Text429.Location = New System.Drawing.Point(566, 570)
		Me.Text429.Margin = New System.Windows.Forms.Padding(0)
		Me.Text429.Name = "Text429"
		Me.Text429.Size = New System.Drawing.Size(58, 22)
		Me.Text429.TabIndex = 13099
		Me.Text429.Text = "TextBox1"
		Me.Text429.Visible = False
		'
		'Text428
		'
		Me.Text428.Location = New System.Drawing.Point(558, 562)
		Me.Text428.Margin = New System.Windows.Forms.Padding(0)
		Me.Text428.Name = "Text428"
		Me.Text428.Size = New System.Drawing.Size(58, 22)
		Me.Text428.TabIndex = 13098
		Me.Text428.Text = "TextBox1"
		Me.Text428.Visible = False
		'
		'Text427
		'
		Me.Text427.Location = New System.Drawing.Point(550, 554)
		Me.Text427.Margin = New System.Windows.Forms.Padding(0)
		Me.Text427.Name = "Text427"
		Me.Text427.Size = New System.Drawing.Size(58, 22)
		Me.Text427.TabIndex = 13097
		Me.Text427.Text = "TextBox1"
		Me.Text427.Visible = False
		'
		'Text426
		'
		Me.Text426.Location = New System.Drawing.Point(542, 546)
		Me.Text426.Margin = New System.Windows.Forms.Padding(0)
		Me.Text426.Name = "Text426"
		Me.Text426.Size = New System.Drawing.Size(58, 22)
		Me.Text426.TabIndex = 13096
		Me.Text426.Text = "TextBox1"
		Me.Text426.Visible = False
		'
		'Text425
		'
		Me.Text425.Location = New System.Drawing.Point(534, 538)
		Me.Text425.Margin = New System.Windows.Forms.Padding(0)
		Me.Text425.Name = "Text425"
		Me.Text425.Size = New System.Drawing.Size(58, 22)
		Me.Text425.TabIndex = 13095
		Me.Text425.Text = "TextBox1"
		Me.Text425.Visible = False
		'
		'Text424
		'
		Me.Text424.Location = New System.Drawing.Point(526, 530)
		Me.Text424.Margin = New System.Windows.Forms.Padding(0)
		Me.Text424.Name = "Text424"
		Me.Text424.Size = New System.Drawing.Size(58, 22)
		Me.Text424.TabIndex = 13094
		Me.Text424.Text = "TextBox1"
		Me.Text424.Visible = False
		'
		'Text423
		'
		Me.Text423.Location = New System.Drawing.Point(518, 522)
		Me.Text423.Margin = New System.Windows.Forms.Padding(0)
		Me.Text423.Name = "Text423"
		Me.Text423.Size = New System.Drawing.Size(58, 22)
		Me.Text423.TabIndex = 13093
		Me.Text423.Text = "TextBox1"
		Me.Text423.Visible = False
		'
		'Text422
		'
		Me.Text422.Location = New System.Drawing.Point(510, 514)
		Me.Text422.Margin = New System.Windows.Forms.Padding(0)
		Me.Text422.Name = "Text422"
		Me.Text422.Size = New System.Drawing.Size(58, 22)
		Me.Text422.TabIndex = 13092
		Me.Text422.Text = "TextBox1"
		Me.Text422.Visible = False
		'
		'Text421
		'
		Me.Text421.Location = New System.Drawing.Point(502, 506)
		Me.Text421.Margin = New System.Windows.Forms.Padding(0)
		Me.Text421.Name = "Text421"
		Me.Text421.Size = New System.Drawing.Size(58, 22)
		Me.Text421.TabIndex = 13091
		Me.Text421.Text = "TextBox1"
		Me.Text421.Visible = False
		'
		'Text420
		'
		Me.Text420.Location = New System.Drawing.Point(494, 498)
		Me.Text420.Margin = New System.Windows.Forms.Padding(0)
		Me.Text420.Name = "Text420"
		Me.Text420.Size = New System.Drawing.Size(58, 22)
		Me.Text420.TabIndex = 13090
		Me.Text420.Text = "TextBox1"
		Me.Text420.Visible = False
		'
		'Text419
		'
		Me.Text419.Location = New System.Drawing.Point(486, 490)
		Me.Text419.Margin = New System.Windows.Forms.Padding(0)
		Me.Text419.Name = "Text419"
		Me.Text419.Size = New System.Drawing.Size(58, 22)
		Me.Text419.TabIndex = 13089
		Me.Text419.Text = "TextBox1"
		Me.Text419.Visible = False
		'
		'Text418
		'
		Me.Text418.Location = New System.Drawing.Point(478, 482)
		Me.Text418.Margin = New System.Windows.Forms.Padding(0)
		Me.Text418.Name = "Text418"
		Me.Text418.Size = New System.Drawing.Size(58, 22)
		Me.Text418.TabIndex = 13088
		Me.Text418.Text = "TextBox1"
		Me.Text418.Visible = False
		'
		'Text417
		'
		Me.Text417.Location = New System.Drawing.Point(470, 474)
		Me.Text417.Margin = New System.Windows.Forms.Padding(0)
		Me.Text417.Name = "Text417"
		Me.Text417.Size = New System.Drawing.Size(58, 22)
		Me.Text417.TabIndex = 13087
		Me.Text417.Text = "TextBox1"
		Me.Text417.Visible = False
		'
		'Text416
		'
		Me.Text416.Location = New System.Drawing.Point(462, 466)
		Me.Text416.Margin = New System.Windows.Forms.Padding(0)
		Me.Text416.Name = "Text416"
		Me.Text416.Size = New System.Drawing.Size(58, 22)
		Me.Text416.TabIndex = 13086
		Me.Text416.Text = "TextBox1"
		Me.Text416.Visible = False
		'
		'Text415
		'
		Me.Text415.Location = New System.Drawing.Point(454, 458)
		Me.Text415.Margin = New System.Windows.Forms.Padding(0)
		Me.Text415.Name = "Text415"
		Me.Text415.Size = New System.Drawing.Size(58, 22)
		Me.Text415.TabIndex = 13085
		Me.Text415.Text = "TextBox1"
		Me.Text415.Visible = False
		'
		'Text414
		'
		Me.Text414.Location = New System.Drawing.Point(446, 450)
		Me.Text414.Margin = New System.Windows.Forms.Padding(0)
		Me.Text414.Name = "Text414"
		Me.Text414.Size = New System.Drawing.Size(58, 22)
		Me.Text414.TabIndex = 13084
		Me.Text414.Text = "TextBox1"
		Me.Text414.Visible = False
		'
		'Text413
		'
		Me.Text413.Location = New System.Drawing.Point(438, 442)
		Me.Text413.Margin = New System.Windows.Forms.Padding(0)
		Me.Text413.Name = "Text413"
		Me.Text413.Size = New System.Drawing.Size(58, 22)
		Me.Text413.TabIndex = 13083
		Me.Text413.Text = "TextBox1"
		Me.Text413.Visible = False
		'
		'Text412
		'
		Me.Text412.Location = New System.Drawing.Point(430, 434)
		Me.Text412.Margin = New System.Windows.Forms.Padding(0)
		Me.Text412.Name = "Text412"
		Me.Text412.Size = New System.Drawing.Size(58, 22)
		Me.Text412.TabIndex = 13082
		Me.Text412.Text = "TextBox1"
		Me.Text412.Visible = False
		'
		'Text411
		'
		Me.Text411.Location = New System.Drawing.Point(422, 426)
		Me.Text411.Margin = New System.Windows.Forms.Padding(0)
		Me.Text411.Name = "Text411"
		Me.Text411.Size = New System.Drawing.Size(58, 22)
		Me.Text411.TabIndex = 13081
		Me.Text411.Text = "TextBox1"
		Me.Text411.Visible = False
		'
		'Text410
		'
		Me.Text410.Location = New System.Drawing.Point(414, 418)
		Me.Text410.Margin = New System.Windows.Forms.Padding(0)
		Me.Text410.Name = "Text410"
		Me.Text410.Size = New System.Drawing.Size(58, 22)
		Me.Text410.TabIndex = 13080
		Me.Text410.Text = "TextBox1"
		Me.Text410.Visible = False
		'
		'Text49
		'
		Me.Text49.Location = New System.Drawing.Point(406, 410)
		Me.Text49.Margin = New System.Windows.Forms.Padding(0)
		Me.Text49.Name = "Text49"
		Me.Text49.Size = New System.Drawing.Size(58, 22)
		Me.Text49.TabIndex = 13079
		Me.Text49.Text = "TextBox1"
		Me.Text49.Visible = False
		'
		'Text48
		'
		Me.Text48.Location = New System.Drawing.Point(398, 402)
		Me.Text48.Margin = New System.Windows.Forms.Padding(0)
		Me.Text48.Name = "Text48"
		Me.Text48.Size = New System.Drawing.Size(58, 22)
		Me.Text48.TabIndex = 13078
		Me.Text48.Text = "TextBox1"
		Me.Text48.Visible = False
		'
		'Text47
		'
		Me.Text47.Location = New System.Drawing.Point(390, 394)
		Me.Text47.Margin = New System.Windows.Forms.Padding(0)
		Me.Text47.Name = "Text47"
		Me.Text47.Size = New System.Drawing.Size(58, 22)
		Me.Text47.TabIndex = 13077
		Me.Text47.Text = "TextBox1"
		Me.Text47.Visible = False
		'
		'Text46
		'
		Me.Text46.Location = New System.Drawing.Point(382, 386)
		Me.Text46.Margin = New System.Windows.Forms.Padding(0)
		Me.Text46.Name = "Text46"
		Me.Text46.Size = New System.Drawing.Size(58, 22)
		Me.Text46.TabIndex = 13076
		Me.Text46.Text = "TextBox1"
		Me.Text46.Visible = False
		'
		'Text45
		'
		Me.Text45.Location = New System.Drawing.Point(374, 378)
		Me.Text45.Margin = New System.Windows.Forms.Padding(0)
		Me.Text45.Name = "Text45"
		Me.Text45.Size = New System.Drawing.Size(58, 22)
		Me.Text45.TabIndex = 13075
		Me.Text45.Text = "TextBox1"
		Me.Text45.Visible = False
		'
		'Text44
		'
		Me.Text44.Location = New System.Drawing.Point(366, 370)
		Me.Text44.Margin = New System.Windows.Forms.Padding(0)
		Me.Text44.Name = "Text44"
		Me.Text44.Size = New System.Drawing.Size(58, 22)
		Me.Text44.TabIndex = 13074
		Me.Text44.Text = "TextBox1"
		Me.Text44.Visible = False
		'
		'Text43
		'
		Me.Text43.Location = New System.Drawing.Point(358, 362)
		Me.Text43.Margin = New System.Windows.Forms.Padding(0)
		Me.Text43.Name = "Text43"
		Me.Text43.Size = New System.Drawing.Size(58, 22)
		Me.Text43.TabIndex = 13073
		Me.Text43.Text = "TextBox1"
		Me.Text43.Visible = False
		'
		'Text42
		'
		Me.Text42.Location = New System.Drawing.Point(350, 354)
		Me.Text42.Margin = New System.Windows.Forms.Padding(0)
		Me.Text42.Name = "Text42"
		Me.Text42.Size = New System.Drawing.Size(58, 22)
		Me.Text42.TabIndex = 13072
		Me.Text42.Text = "TextBox1"
		Me.Text42.Visible = False
		'
		'Text41
		'
		Me.Text41.Location = New System.Drawing.Point(342, 346)
		Me.Text41.Margin = New System.Windows.Forms.Padding(0)
		Me.Text41.Name = "Text41"
		Me.Text41.Size = New System.Drawing.Size(58, 22)
		Me.Text41.TabIndex = 13071
		Me.Text41.Text = "Text41"
		Me.Text41.Visible = False
		'
		'Text40
		'
		Me.Text40.Location = New System.Drawing.Point(453, 229)
		Me.Text40.Margin = New System.Windows.Forms.Padding(0)
		Me.Text40.Name = "Text40"
		Me.Text40.Size = New System.Drawing.Size(58, 22)
		Me.Text40.TabIndex = 13070
		Me.Text40.Text = "Text40"
		Me.Text40.Visible = False
		'
		'Text340
		'
		Me.Text340.Location = New System.Drawing.Point(654, 658)
		Me.Text340.Margin = New System.Windows.Forms.Padding(0)
		Me.Text340.Name = "Text340"
		Me.Text340.Size = New System.Drawing.Size(59, 22)
		Me.Text340.TabIndex = 13069
		Me.Text340.Text = "TextBox1"
		Me.Text340.Visible = False
		'
		'Text339
		'
		Me.Text339.Location = New System.Drawing.Point(646, 650)
		Me.Text339.Margin = New System.Windows.Forms.Padding(0)
		Me.Text339.Name = "Text339"
		Me.Text339.Size = New System.Drawing.Size(59, 22)
		Me.Text339.TabIndex = 13068
		Me.Text339.Text = "TextBox1"
		Me.Text339.Visible = False
		'
		'Text338
		'
		Me.Text338.Location = New System.Drawing.Point(638, 642)
		Me.Text338.Margin = New System.Windows.Forms.Padding(0)
		Me.Text338.Name = "Text338"
		Me.Text338.Size = New System.Drawing.Size(59, 22)
		Me.Text338.TabIndex = 13067
		Me.Text338.Text = "TextBox1"
		Me.Text338.Visible = False
		'
		'Text337
		'
		Me.Text337.Location = New System.Drawing.Point(630, 634)
		Me.Text337.Margin = New System.Windows.Forms.Padding(0)
		Me.Text337.Name = "Text337"
		Me.Text337.Size = New System.Drawing.Size(59, 22)
		Me.Text337.TabIndex = 13066
		Me.Text337.Text = "TextBox1"
		Me.Text337.Visible = False
		'
		'Text336
		'
		Me.Text336.Location = New System.Drawing.Point(622, 626)
		Me.Text336.Margin = New System.Windows.Forms.Padding(0)
		Me.Text336.Name = "Text336"
		Me.Text336.Size = New System.Drawing.Size(59, 22)
		Me.Text336.TabIndex = 13065
		Me.Text336.Text = "TextBox1"
		Me.Text336.Visible = False
		'
		'Text335
		'
		Me.Text335.Location = New System.Drawing.Point(614, 618)
		Me.Text335.Margin = New System.Windows.Forms.Padding(0)
		Me.Text335.Name = "Text335"
		Me.Text335.Size = New System.Drawing.Size(59, 22)
		Me.Text335.TabIndex = 13064
		Me.Text335.Text = "TextBox1"
		Me.Text335.Visible = False
		'
		'Text334
		'
		Me.Text334.Location = New System.Drawing.Point(606, 610)
		Me.Text334.Margin = New System.Windows.Forms.Padding(0)
		Me.Text334.Name = "Text334"
		Me.Text334.Size = New System.Drawing.Size(59, 22)
		Me.Text334.TabIndex = 13063
		Me.Text334.Text = "TextBox1"
		Me.Text334.Visible = False
		'
		'Text333
		'
		Me.Text333.Location = New System.Drawing.Point(598, 602)
		Me.Text333.Margin = New System.Windows.Forms.Padding(0)
		Me.Text333.Name = "Text333"
		Me.Text333.Size = New System.Drawing.Size(59, 22)
		Me.Text333.TabIndex = 13062
		Me.Text333.Text = "TextBox1"
		Me.Text333.Visible = False
		'
		'Text332
		'
		Me.Text332.Location = New System.Drawing.Point(590, 594)
		Me.Text332.Margin = New System.Windows.Forms.Padding(0)
		Me.Text332.Name = "Text332"
		Me.Text332.Size = New System.Drawing.Size(59, 22)
		Me.Text332.TabIndex = 13061
		Me.Text332.Text = "TextBox1"
		Me.Text332.Visible = False
		'
		'Text331
		'
		Me.Text331.Location = New System.Drawing.Point(582, 586)
		Me.Text331.Margin = New System.Windows.Forms.Padding(0)
		Me.Text331.Name = "Text331"
		Me.Text331.Size = New System.Drawing.Size(59, 22)
		Me.Text331.TabIndex = 13060
		Me.Text331.Text = "TextBox1"
		Me.Text331.Visible = False
		'
		'Text330
		'
		Me.Text330.Location = New System.Drawing.Point(574, 578)
		Me.Text330.Margin = New System.Windows.Forms.Padding(0)
		Me.Text330.Name = "Text330"
		Me.Text330.Size = New System.Drawing.Size(59, 22)
		Me.Text330.TabIndex = 13059
		Me.Text330.Text = "TextBox1"
		Me.Text330.Visible = False
		'
		'Text329
		'
		Me.Text329.Location = New System.Drawing.Point(566, 570)
		Me.Text329.Margin = New System.Windows.Forms.Padding(0)
		Me.Text329.Name = "Text329"
		Me.Text329.Size = New System.Drawing.Size(59, 22)
		Me.Text329.TabIndex = 13058
		Me.Text329.Text = "TextBox1"
		Me.Text329.Visible = False
		'
		'Text328
		'
		Me.Text328.Location = New System.Drawing.Point(558, 562)
		Me.Text328.Margin = New System.Windows.Forms.Padding(0)
		Me.Text328.Name = "Text328"
		Me.Text328.Size = New System.Drawing.Size(59, 22)
		Me.Text328.TabIndex = 13057
		Me.Text328.Text = "TextBox1"
		Me.Text328.Visible = False
		'
		'Text327
		'
		Me.Text327.Location = New System.Drawing.Point(550, 554)
		Me.Text327.Margin = New System.Windows.Forms.Padding(0)
		Me.Text327.Name = "Text327"
		Me.Text327.Size = New System.Drawing.Size(59, 22)
		Me.Text327.TabIndex = 13056
		Me.Text327.Text = "TextBox1"
		Me.Text327.Visible = False
		'
		'Text326
		'
		Me.Text326.Location = New System.Drawing.Point(542, 546)
		Me.Text326.Margin = New System.Windows.Forms.Padding(0)
		Me.Text326.Name = "Text326"
		Me.Text326.Size = New System.Drawing.Size(59, 22)
		Me.Text326.TabIndex = 13055
		Me.Text326.Text = "TextBox1"
		Me.Text326.Visible = False
		'
		'Text325
		'
		Me.Text325.Location = New System.Drawing.Point(534, 538)
		Me.Text325.Margin = New System.Windows.Forms.Padding(0)
		Me.Text325.Name = "Text325"
		Me.Text325.Size = New System.Drawing.Size(59, 22)
		Me.Text325.TabIndex = 13054
		Me.Text325.Text = "TextBox1"
		Me.Text325.Visible = False
		'
		'Text324
		'
		Me.Text324.Location = New System.Drawing.Point(526, 530)
		Me.Text324.Margin = New System.Windows.Forms.Padding(0)
		Me.Text324.Name = "Text324"
		Me.Text324.Size = New System.Drawing.Size(59, 22)
		Me.Text324.TabIndex = 13053
		Me.Text324.Text = "TextBox1"
		Me.Text324.Visible = False
		'
		'Text323
		'
		Me.Text323.Location = New System.Drawing.Point(518, 522)
		Me.Text323.Margin = New System.Windows.Forms.Padding(0)
		Me.Text323.Name = "Text323"
		Me.Text323.Size = New System.Drawing.Size(59, 22)
		Me.Text323.TabIndex = 13052
		Me.Text323.Text = "TextBox1"
		Me.Text323.Visible = False
		'
		'Text322
		'
		Me.Text322.Location = New System.Drawing.Point(510, 514)
		Me.Text322.Margin = New System.Windows.Forms.Padding(0)
		Me.Text322.Name = "Text322"
		Me.Text322.Size = New System.Drawing.Size(59, 22)
		Me.Text322.TabIndex = 13051
		Me.Text322.Text = "TextBox1"
		Me.Text322.Visible = False
		'
		'Text321
		'
		Me.Text321.Location = New System.Drawing.Point(502, 506)
		Me.Text321.Margin = New System.Windows.Forms.Padding(0)
		Me.Text321.Name = "Text321"
		Me.Text321.Size = New System.Drawing.Size(59, 22)
		Me.Text321.TabIndex = 13050
		Me.Text321.Text = "TextBox1"
		Me.Text321.Visible = False
		'
		'Text320
		'
		Me.Text320.Location = New System.Drawing.Point(494, 498)
		Me.Text320.Margin = New System.Windows.Forms.Padding(0)
		Me.Text320.Name = "Text320"
		Me.Text320.Size = New System.Drawing.Size(59, 22)
		Me.Text320.TabIndex = 13049
		Me.Text320.Text = "TextBox1"
		Me.Text320.Visible = False
		'
		'Text319
		'
		Me.Text319.Location = New System.Drawing.Point(486, 490)
		Me.Text319.Margin = New System.Windows.Forms.Padding(0)
		Me.Text319.Name = "Text319"
		Me.Text319.Size = New System.Drawing.Size(59, 22)
		Me.Text319.TabIndex = 13048
		Me.Text319.Text = "TextBox1"
		Me.Text319.Visible = False
		'
		'Text318
		'
		Me.Text318.Location = New System.Drawing.Point(478, 482)
		Me.Text318.Margin = New System.Windows.Forms.Padding(0)
		Me.Text318.Name = "Text318"
		Me.Text318.Size = New System.Drawing.Size(59, 22)
		Me.Text318.TabIndex = 13047
		Me.Text318.Text = "TextBox1"
		Me.Text318.Visible = False
		'
		'Text317
		'
		Me.Text317.Location = New System.Drawing.Point(470, 474)
		Me.Text317.Margin = New System.Windows.Forms.Padding(0)
		Me.Text317.Name = "Text317"
		Me.Text317.Size = New System.Drawing.Size(59, 22)
		Me.Text317.TabIndex = 13046
		Me.Text317.Text = "TextBox1"
		Me.Text317.Visible = False
		'
		'Text316
		'
		Me.Text316.Location = New System.Drawing.Point(462, 466)
		Me.Text316.Margin = New System.Windows.Forms.Padding(0)
		Me.Text316.Name = "Text316"
		Me.Text316.Size = New System.Drawing.Size(59, 22)
		Me.Text316.TabIndex = 13045
		Me.Text316.Text = "TextBox1"
		Me.Text316.Visible = False
		'
		'Text315
		'
		Me.Text315.Location = New System.Drawing.Point(454, 458)
		Me.Text315.Margin = New System.Windows.Forms.Padding(0)
		Me.Text315.Name = "Text315"
		Me.Text315.Size = New System.Drawing.Size(59, 22)
		Me.Text315.TabIndex = 13044
		Me.Text315.Text = "TextBox1"
		Me.Text315.Visible = False
		'
		'Text314
		'
		Me.Text314.Location = New System.Drawing.Point(446, 450)
		Me.Text314.Margin = New System.Windows.Forms.Padding(0)
		Me.Text314.Name = "Text314"
		Me.Text314.Size = New System.Drawing.Size(59, 22)
		Me.Text314.TabIndex = 13043
		Me.Text314.Text = "TextBox1"
		Me.Text314.Visible = False
		'
		'Text313
		'
		Me.Text313.Location = New System.Drawing.Point(438, 442)
		Me.Text313.Margin = New System.Windows.Forms.Padding(0)
		Me.Text313.Name = "Text313"
		Me.Text313.Size = New System.Drawing.Size(59, 22)
		Me.Text313.TabIndex = 13042
		Me.Text313.Text = "TextBox1"
		Me.Text313.Visible = False
		'
		'Text312
		'
		Me.Text312.Location = New System.Drawing.Point(430, 434)
		Me.Text312.Margin = New System.Windows.Forms.Padding(0)
		Me.Text312.Name = "Text312"
		Me.Text312.Size = New System.Drawing.Size(59, 22)
		Me.Text312.TabIndex = 13041
		Me.Text312.Text = "TextBox1"
		Me.Text312.Visible = False
		'
		'Text311
		'
		Me.Text311.Location = New System.Drawing.Point(422, 426)
		Me.Text311.Margin = New System.Windows.Forms.Padding(0)
		Me.Text311.Name = "Text311"
		Me.Text311.Size = New System.Drawing.Size(59, 22)
		Me.Text311.TabIndex = 13040
		Me.Text311.Text = "TextBox1"
		Me.Text311.Visible = False
		'
		'Text310
		'
		Me.Text310.Location = New System.Drawing.Point(414, 418)
		Me.Text310.Margin = New System.Windows.Forms.Padding(0)
		Me.Text310.Name = "Text310"
		Me.Text310.Size = New System.Drawing.Size(59, 22)
		Me.Text310.TabIndex = 13039
		Me.Text310.Text = "TextBox1"
		Me.Text310.Visible = False
		'
		'Text39
		'
		Me.Text39.Location = New System.Drawing.Point(406, 410)
		Me.Text39.Margin = New System.Windows.Forms.Padding(0)
		Me.Text39.Name = "Text39"
		Me.Text39.Size = New System.Drawing.Size(59, 22)
		Me.Text39.TabIndex = 13038
		Me.Text39.Text = "TextBox1"
		Me.Text39.Visible = False
		'
		'Text38
		'
		Me.Text38.Location = New System.Drawing.Point(398, 402)
		Me.Text38.Margin = New System.Windows.Forms.Padding(0)
		Me.Text38.Name = "Text38"
		Me.Text38.Size = New System.Drawing.Size(59, 22)
		Me.Text38.TabIndex = 13037
		Me.Text38.Text = "TextBox1"
		Me.Text38.Visible = False
		'
		'Text37
		'
		Me.Text37.Location = New System.Drawing.Point(390, 394)
		Me.Text37.Margin = New System.Windows.Forms.Padding(0)
		Me.Text37.Name = "Text37"
		Me.Text37.Size = New System.Drawing.Size(59, 22)
		Me.Text37.TabIndex = 13036
		Me.Text37.Text = "TextBox1"
		Me.Text37.Visible = False
		'
		'Text36
		'
		Me.Text36.Location = New System.Drawing.Point(382, 386)
		Me.Text36.Margin = New System.Windows.Forms.Padding(0)
		Me.Text36.Name = "Text36"
		Me.Text36.Size = New System.Drawing.Size(59, 22)
		Me.Text36.TabIndex = 13035
		Me.Text36.Text = "TextBox1"
		Me.Text36.Visible = False
		'
		'Text35
		'
		Me.Text35.Location = New System.Drawing.Point(374, 378)
		Me.Text35.Margin = New System.Windows.Forms.Padding(0)
		Me.Text35.Name = "Text35"
		Me.Text35.Size = New System.Drawing.Size(59, 22)
		Me.Text35.TabIndex = 13034
		Me.Text35.Text = "TextBox1"
		Me.Text35.Visible = False
		'
		'Text34
		'
		Me.Text34.Location = New System.Drawing.Point(366, 370)
		Me.Text34.Margin = New System.Windows.Forms.Padding(0)
		Me.Text34.Name = "Text34"
		Me.Text34.Size = New System.Drawing.Size(59, 22)
		Me.Text34.TabIndex = 13033
		Me.Text34.Text = "TextBox1"
		Me.Text34.Visible = False
		'
		'Text33
		'
		Me.Text33.Location = New System.Drawing.Point(358, 362)
		Me.Text33.Margin = New System.Windows.Forms.Padding(0)
		Me.Text33.Name = "Text33"
		Me.Text33.Size = New System.Drawing.Size(59, 22)
		Me.Text33.TabIndex = 13032
		Me.Text33.Text = "TextBox1"
		Me.Text33.Visible = False
		'
		'Text32
		'
		Me.Text32.Location = New System.Drawing.Point(350, 354)
		Me.Text32.Margin = New System.Windows.Forms.Padding(0)
		Me.Text32.Name = "Text32"
		Me.Text32.Size = New System.Drawing.Size(59, 22)
		Me.Text32.TabIndex = 13031
		Me.Text32.Text = "TextBox1"
		Me.Text32.Visible = False

	End Sub
#End Region 
End Class
