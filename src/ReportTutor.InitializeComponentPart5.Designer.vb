Partial Class ReportTutor
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.Label244.TabIndex = 17377
        Me.Label244.Text = "Label1"
        Me.Label244.Visible = False
        '
        'Label243
        '
        Me.Label243.AutoSize = True
        Me.Label243.Location = New System.Drawing.Point(-11, -25)
        Me.Label243.Margin = New System.Windows.Forms.Padding(0)
        Me.Label243.Name = "Label243"
        Me.Label243.Size = New System.Drawing.Size(37, 12)
        Me.Label243.TabIndex = 17376
        Me.Label243.Text = "Label1"
        Me.Label243.Visible = False
        '
        'Label242
        '
        Me.Label242.AutoSize = True
        Me.Label242.Location = New System.Drawing.Point(-11, -25)
        Me.Label242.Margin = New System.Windows.Forms.Padding(0)
        Me.Label242.Name = "Label242"
        Me.Label242.Size = New System.Drawing.Size(37, 12)
        Me.Label242.TabIndex = 17375
        Me.Label242.Text = "Label1"
        Me.Label242.Visible = False
        '
        'Label241
        '
        Me.Label241.AutoSize = True
        Me.Label241.Location = New System.Drawing.Point(-11, -25)
        Me.Label241.Margin = New System.Windows.Forms.Padding(0)
        Me.Label241.Name = "Label241"
        Me.Label241.Size = New System.Drawing.Size(37, 12)
        Me.Label241.TabIndex = 17374
        Me.Label241.Text = "Label1"
        Me.Label241.Visible = False
        '
        'Label240
        '
        Me.Label240.AutoSize = True
        Me.Label240.Location = New System.Drawing.Point(-11, -25)
        Me.Label240.Margin = New System.Windows.Forms.Padding(0)
        Me.Label240.Name = "Label240"
        Me.Label240.Size = New System.Drawing.Size(37, 12)
        Me.Label240.TabIndex = 17373
        Me.Label240.Text = "Label1"
        Me.Label240.Visible = False
        '
        'Label239
        '
        Me.Label239.AutoSize = True
        Me.Label239.Location = New System.Drawing.Point(-11, -25)
        Me.Label239.Margin = New System.Windows.Forms.Padding(0)
        Me.Label239.Name = "Label239"
        Me.Label239.Size = New System.Drawing.Size(37, 12)
        Me.Label239.TabIndex = 17372
        Me.Label239.Text = "Label1"
        Me.Label239.Visible = False
        '
        'Label238
        '
        Me.Label238.AutoSize = True
        Me.Label238.Location = New System.Drawing.Point(-11, -25)
        Me.Label238.Margin = New System.Windows.Forms.Padding(0)
        Me.Label238.Name = "Label238"
        Me.Label238.Size = New System.Drawing.Size(37, 12)
        Me.Label238.TabIndex = 17371
        Me.Label238.Text = "Label1"
        Me.Label238.Visible = False
        '
        'Label237
        '
        Me.Label237.AutoSize = True
        Me.Label237.Location = New System.Drawing.Point(709, 695)
        Me.Label237.Margin = New System.Windows.Forms.Padding(0)
        Me.Label237.Name = "Label237"
        Me.Label237.Size = New System.Drawing.Size(37, 12)
        Me.Label237.TabIndex = 17370
        Me.Label237.Text = "Label1"
        Me.Label237.Visible = False
        '
        'Label236
        '
        Me.Label236.AutoSize = True
        Me.Label236.Location = New System.Drawing.Point(701, 687)
        Me.Label236.Margin = New System.Windows.Forms.Padding(0)
        Me.Label236.Name = "Label236"
        Me.Label236.Size = New System.Drawing.Size(37, 12)
        Me.Label236.TabIndex = 17369
        Me.Label236.Text = "Label1"
        Me.Label236.Visible = False
        '
        'Label235
        '
        Me.Label235.AutoSize = True
        Me.Label235.Location = New System.Drawing.Point(693, 679)
        Me.Label235.Margin = New System.Windows.Forms.Padding(0)
        Me.Label235.Name = "Label235"
        Me.Label235.Size = New System.Drawing.Size(37, 12)
        Me.Label235.TabIndex = 17368
        Me.Label235.Text = "Label1"
        Me.Label235.Visible = False
        '
        'Label234
        '
        Me.Label234.AutoSize = True
        Me.Label234.Location = New System.Drawing.Point(685, 671)
        Me.Label234.Margin = New System.Windows.Forms.Padding(0)
        Me.Label234.Name = "Label234"
        Me.Label234.Size = New System.Drawing.Size(37, 12)
        Me.Label234.TabIndex = 17367
        Me.Label234.Text = "Label1"
        Me.Label234.Visible = False
        '
        'Label233
        '
        Me.Label233.AutoSize = True
        Me.Label233.Location = New System.Drawing.Point(677, 663)
        Me.Label233.Margin = New System.Windows.Forms.Padding(0)
        Me.Label233.Name = "Label233"
        Me.Label233.Size = New System.Drawing.Size(37, 12)
        Me.Label233.TabIndex = 17366
        Me.Label233.Text = "Label1"
        Me.Label233.Visible = False
        '
        'Label232
        '
        Me.Label232.AutoSize = True
        Me.Label232.Location = New System.Drawing.Point(669, 655)
        Me.Label232.Margin = New System.Windows.Forms.Padding(0)
        Me.Label232.Name = "Label232"
        Me.Label232.Size = New System.Drawing.Size(37, 12)
        Me.Label232.TabIndex = 17365
        Me.Label232.Text = "Label1"
        Me.Label232.Visible = False
        '
        'Label231
        '
        Me.Label231.AutoSize = True
        Me.Label231.Location = New System.Drawing.Point(661, 647)
        Me.Label231.Margin = New System.Windows.Forms.Padding(0)
        Me.Label231.Name = "Label231"
        Me.Label231.Size = New System.Drawing.Size(37, 12)
        Me.Label231.TabIndex = 17364
        Me.Label231.Text = "Label1"
        Me.Label231.Visible = False
        '
        'Label219
        '
        Me.Label219.AutoSize = True
        Me.Label219.Location = New System.Drawing.Point(645, 631)
        Me.Label219.Margin = New System.Windows.Forms.Padding(0)
        Me.Label219.Name = "Label219"
        Me.Label219.Size = New System.Drawing.Size(37, 12)
        Me.Label219.TabIndex = 17362
        Me.Label219.Text = "Label1"
        Me.Label219.Visible = False
        '
        'Label230
        '
        Me.Label230.AutoSize = True
        Me.Label230.Location = New System.Drawing.Point(653, 639)
        Me.Label230.Margin = New System.Windows.Forms.Padding(0)
        Me.Label230.Name = "Label230"
        Me.Label230.Size = New System.Drawing.Size(37, 12)
        Me.Label230.TabIndex = 17363
        Me.Label230.Text = "Label1"
        Me.Label230.Visible = False
        '
        'Label218
        '
        Me.Label218.AutoSize = True
        Me.Label218.Location = New System.Drawing.Point(637, 623)
        Me.Label218.Margin = New System.Windows.Forms.Padding(0)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(37, 12)
        Me.Label218.TabIndex = 17361
        Me.Label218.Text = "Label1"
        Me.Label218.Visible = False
        '
        'Label217
        '
        Me.Label217.AutoSize = True
        Me.Label217.Location = New System.Drawing.Point(629, 615)
        Me.Label217.Margin = New System.Windows.Forms.Padding(0)
        Me.Label217.Name = "Label217"
        Me.Label217.Size = New System.Drawing.Size(37, 12)
        Me.Label217.TabIndex = 17360
        Me.Label217.Text = "Label1"
        Me.Label217.Visible = False
        '
        'Label216
        '
        Me.Label216.AutoSize = True
        Me.Label216.Location = New System.Drawing.Point(621, 607)
        Me.Label216.Margin = New System.Windows.Forms.Padding(0)
        Me.Label216.Name = "Label216"
        Me.Label216.Size = New System.Drawing.Size(37, 12)
        Me.Label216.TabIndex = 17359
        Me.Label216.Text = "Label1"
        Me.Label216.Visible = False
        '
        'Label215
        '
        Me.Label215.AutoSize = True
        Me.Label215.Location = New System.Drawing.Point(613, 599)
        Me.Label215.Margin = New System.Windows.Forms.Padding(0)
        Me.Label215.Name = "Label215"
        Me.Label215.Size = New System.Drawing.Size(37, 12)
        Me.Label215.TabIndex = 17358
        Me.Label215.Text = "Label1"
        Me.Label215.Visible = False
        '
        'Label214
        '
        Me.Label214.AutoSize = True
        Me.Label214.Location = New System.Drawing.Point(605, 591)
        Me.Label214.Margin = New System.Windows.Forms.Padding(0)
        Me.Label214.Name = "Label214"
        Me.Label214.Size = New System.Drawing.Size(37, 12)
        Me.Label214.TabIndex = 17357
        Me.Label214.Text = "Label1"
        Me.Label214.Visible = False
        '
        'Label213
        '
        Me.Label213.AutoSize = True
        Me.Label213.Location = New System.Drawing.Point(597, 583)
        Me.Label213.Margin = New System.Windows.Forms.Padding(0)
        Me.Label213.Name = "Label213"
        Me.Label213.Size = New System.Drawing.Size(37, 12)
        Me.Label213.TabIndex = 17356
        Me.Label213.Text = "Label1"
        Me.Label213.Visible = False
        '
        'Label212
        '
        Me.Label212.AutoSize = True
        Me.Label212.Location = New System.Drawing.Point(589, 575)
        Me.Label212.Margin = New System.Windows.Forms.Padding(0)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(37, 12)
        Me.Label212.TabIndex = 17355
        Me.Label212.Text = "Label1"
        Me.Label212.Visible = False
        '
        'Label211
        '
        Me.Label211.AutoSize = True
        Me.Label211.Location = New System.Drawing.Point(581, 567)
        Me.Label211.Margin = New System.Windows.Forms.Padding(0)
        Me.Label211.Name = "Label211"
        Me.Label211.Size = New System.Drawing.Size(37, 12)
        Me.Label211.TabIndex = 17354
        Me.Label211.Text = "Label1"
        Me.Label211.Visible = False
        '
        'Label210
        '
        Me.Label210.AutoSize = True
        Me.Label210.Location = New System.Drawing.Point(573, 559)
        Me.Label210.Margin = New System.Windows.Forms.Padding(0)
        Me.Label210.Name = "Label210"
        Me.Label210.Size = New System.Drawing.Size(37, 12)
        Me.Label210.TabIndex = 17353
        Me.Label210.Text = "Label1"
        Me.Label210.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(565, 551)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(37, 12)
        Me.Label29.TabIndex = 17352
        Me.Label29.Text = "Label1"
        Me.Label29.Visible = False
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(557, 543)
        Me.Label28.Margin = New System.Windows.Forms.Padding(0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(37, 12)
        Me.Label28.TabIndex = 17351
        Me.Label28.Text = "Label1"
        Me.Label28.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(549, 535)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(37, 12)
        Me.Label27.TabIndex = 17350
        Me.Label27.Text = "Label1"
        Me.Label27.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(541, 527)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(37, 12)
        Me.Label26.TabIndex = 17349
        Me.Label26.Text = "Label1"
        Me.Label26.Visible = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(533, 519)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(37, 12)
        Me.Label25.TabIndex = 17348
        Me.Label25.Text = "Label1"
        Me.Label25.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(525, 511)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(37, 12)
        Me.Label24.TabIndex = 17347
        Me.Label24.Text = "Label1"
        Me.Label24.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(517, 503)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(37, 12)
        Me.Label23.TabIndex = 17346
        Me.Label23.Text = "Label1"
        Me.Label23.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(509, 495)
        Me.Label22.Margin = New System.Windows.Forms.Padding(0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(37, 12)
        Me.Label22.TabIndex = 17345
        Me.Label22.Text = "Label1"
        Me.Label22.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(501, 487)
        Me.Label21.Margin = New System.Windows.Forms.Padding(0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(37, 12)
        Me.Label21.TabIndex = 17344
        Me.Label21.Text = "Label1"
        Me.Label21.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(451, 2)
        Me.Label20.Margin = New System.Windows.Forms.Padding(0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(43, 12)
        Me.Label20.TabIndex = 17343
        Me.Label20.Text = "Label20"
        Me.Label20.Visible = False
        '
        'Label1110
        '
        Me.Label1110.AutoSize = True
        Me.Label1110.Location = New System.Drawing.Point(493, 479)
        Me.Label1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1110.Name = "Label1110"
        Me.Label1110.Size = New System.Drawing.Size(37, 12)
        Me.Label1110.TabIndex = 17342
        Me.Label1110.Text = "Label1"
        Me.Label1110.Visible = False
        '
        'Label1109
        '
        Me.Label1109.AutoSize = True
        Me.Label1109.Location = New System.Drawing.Point(485, 471)
        Me.Label1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1109.Name = "Label1109"
        Me.Label1109.Size = New System.Drawing.Size(37, 12)
        Me.Label1109.TabIndex = 17341
        Me.Label1109.Text = "Label1"
        Me.Label1109.Visible = False
        '
        'Label1108
        '
        Me.Label1108.AutoSize = True
        Me.Label1108.Location = New System.Drawing.Point(477, 463)
        Me.Label1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1108.Name = "Label1108"
        Me.Label1108.Size = New System.Drawing.Size(37, 12)
        Me.Label1108.TabIndex = 17340
        Me.Label1108.Text = "Label1"
        Me.Label1108.Visible = False
        '
        'Label1107
        '
        Me.Label1107.AutoSize = True
        Me.Label1107.Location = New System.Drawing.Point(469, 455)
        Me.Label1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1107.Name = "Label1107"
        Me.Label1107.Size = New System.Drawing.Size(37, 12)
        Me.Label1107.TabIndex = 17339
        Me.Label1107.Text = "Label1"
        Me.Label1107.Visible = False
        '
        'Label1106
        '
        Me.Label1106.AutoSize = True
        Me.Label1106.Location = New System.Drawing.Point(461, 447)
        Me.Label1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1106.Name = "Label1106"
        Me.Label1106.Size = New System.Drawing.Size(37, 12)
        Me.Label1106.TabIndex = 17338
        Me.Label1106.Text = "Label1"
        Me.Label1106.Visible = False
        '
        'Label1105
        '
        Me.Label1105.AutoSize = True
        Me.Label1105.Location = New System.Drawing.Point(453, 439)
        Me.Label1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1105.Name = "Label1105"
        Me.Label1105.Size = New System.Drawing.Size(37, 12)
        Me.Label1105.TabIndex = 17337
        Me.Label1105.Text = "Label1"
        Me.Label1105.Visible = False
        '
        'Label1104
        '
        Me.Label1104.AutoSize = True
        Me.Label1104.Location = New System.Drawing.Point(445, 431)
        Me.Label1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1104.Name = "Label1104"
        Me.Label1104.Size = New System.Drawing.Size(37, 12)
        Me.Label1104.TabIndex = 17336
        Me.Label1104.Text = "Label1"
        Me.Label1104.Visible = False
        '
        'Label1103
        '
        Me.Label1103.AutoSize = True
        Me.Label1103.Location = New System.Drawing.Point(437, 423)
        Me.Label1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1103.Name = "Label1103"
        Me.Label1103.Size = New System.Drawing.Size(37, 12)
        Me.Label1103.TabIndex = 17335
        Me.Label1103.Text = "Label1"
        Me.Label1103.Visible = False
        '
        'Label1102
        '
        Me.Label1102.AutoSize = True
        Me.Label1102.Location = New System.Drawing.Point(429, 415)
        Me.Label1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1102.Name = "Label1102"
        Me.Label1102.Size = New System.Drawing.Size(37, 12)
        Me.Label1102.TabIndex = 17334
        Me.Label1102.Text = "Label1"
        Me.Label1102.Visible = False
        '
        'Label1101
        '
        Me.Label1101.AutoSize = True
        Me.Label1101.Location = New System.Drawing.Point(421, 407)
        Me.Label1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1101.Name = "Label1101"
        Me.Label1101.Size = New System.Drawing.Size(37, 12)
        Me.Label1101.TabIndex = 17333
        Me.Label1101.Text = "Label1"
        Me.Label1101.Visible = False
        '
        'Label1100
        '
        Me.Label1100.AutoSize = True
        Me.Label1100.Location = New System.Drawing.Point(413, 399)
        Me.Label1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1100.Name = "Label1100"
        Me.Label1100.Size = New System.Drawing.Size(37, 12)
        Me.Label1100.TabIndex = 17332
        Me.Label1100.Text = "Label1"
        Me.Label1100.Visible = False
        '
        'Label199
        '
        Me.Label199.AutoSize = True
        Me.Label199.Location = New System.Drawing.Point(405, 391)
        Me.Label199.Margin = New System.Windows.Forms.Padding(0)
        Me.Label199.Name = "Label199"
        Me.Label199.Size = New System.Drawing.Size(37, 12)
        Me.Label199.TabIndex = 17331
        Me.Label199.Text = "Label1"
        Me.Label199.Visible = False
        '
        'Label198
        '
        Me.Label198.AutoSize = True
        Me.Label198.Location = New System.Drawing.Point(397, 383)
        Me.Label198.Margin = New System.Windows.Forms.Padding(0)
        Me.Label198.Name = "Label198"
        Me.Label198.Size = New System.Drawing.Size(37, 12)
        Me.Label198.TabIndex = 17330
        Me.Label198.Text = "Label1"
        Me.Label198.Visible = False
        '
        'Label197
        '
        Me.Label197.AutoSize = True
        Me.Label197.Location = New System.Drawing.Point(389, 375)
        Me.Label197.Margin = New System.Windows.Forms.Padding(0)
        Me.Label197.Name = "Label197"
        Me.Label197.Size = New System.Drawing.Size(37, 12)
        Me.Label197.TabIndex = 17329
        Me.Label197.Text = "Label1"
        Me.Label197.Visible = False
        '
        'Label196
        '
        Me.Label196.AutoSize = True
        Me.Label196.Location = New System.Drawing.Point(381, 367)
        Me.Label196.Margin = New System.Windows.Forms.Padding(0)
        Me.Label196.Name = "Label196"
        Me.Label196.Size = New System.Drawing.Size(37, 12)
        Me.Label196.TabIndex = 17328
        Me.Label196.Text = "Label1"
        Me.Label196.Visible = False
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(373, 359)
        Me.Label195.Margin = New System.Windows.Forms.Padding(0)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(37, 12)
        Me.Label195.TabIndex = 17327
        Me.Label195.Text = "Label1"
        Me.Label195.Visible = False
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Location = New System.Drawing.Point(365, 351)
        Me.Label194.Margin = New System.Windows.Forms.Padding(0)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(37, 12)
        Me.Label194.TabIndex = 17326
        Me.Label194.Text = "Label1"
        Me.Label194.Visible = False
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Location = New System.Drawing.Point(357, 343)
        Me.Label193.Margin = New System.Windows.Forms.Padding(0)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(37, 12)
        Me.Label193.TabIndex = 17325
        Me.Label193.Text = "Label1"
        Me.Label193.Visible = False
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(349, 335)
        Me.Label192.Margin = New System.Windows.Forms.Padding(0)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(37, 12)
        Me.Label192.TabIndex = 17324
        Me.Label192.Text = "Label1"
        Me.Label192.Visible = False
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.Location = New System.Drawing.Point(341, 327)
        Me.Label191.Margin = New System.Windows.Forms.Padding(0)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(37, 12)
        Me.Label191.TabIndex = 17323
        Me.Label191.Text = "Label1"
        Me.Label191.Visible = False
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Location = New System.Drawing.Point(333, 319)
        Me.Label190.Margin = New System.Windows.Forms.Padding(0)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(37, 12)
        Me.Label190.TabIndex = 17322
        Me.Label190.Text = "Label1"
        Me.Label190.Visible = False
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Location = New System.Drawing.Point(325, 311)
        Me.Label189.Margin = New System.Windows.Forms.Padding(0)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(37, 12)
        Me.Label189.TabIndex = 17321
        Me.Label189.Text = "Label1"
        Me.Label189.Visible = False
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Location = New System.Drawing.Point(317, 303)
        Me.Label188.Margin = New System.Windows.Forms.Padding(0)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(37, 12)
        Me.Label188.TabIndex = 17320
        Me.Label188.Text = "Label1"
        Me.Label188.Visible = False
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Location = New System.Drawing.Point(309, 295)
        Me.Label187.Margin = New System.Windows.Forms.Padding(0)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(37, 12)
        Me.Label187.TabIndex = 17319
        Me.Label187.Text = "Label1"
        Me.Label187.Visible = False
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(301, 287)
        Me.Label186.Margin = New System.Windows.Forms.Padding(0)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(37, 12)
        Me.Label186.TabIndex = 17318
        Me.Label186.Text = "Label1"
        Me.Label186.Visible = False
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Location = New System.Drawing.Point(293, 279)
        Me.Label185.Margin = New System.Windows.Forms.Padding(0)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(37, 12)
        Me.Label185.TabIndex = 17317
        Me.Label185.Text = "Label1"
        Me.Label185.Visible = False
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Location = New System.Drawing.Point(285, 271)
        Me.Label184.Margin = New System.Windows.Forms.Padding(0)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(37, 12)
        Me.Label184.TabIndex = 17316
        Me.Label184.Text = "Label1"
        Me.Label184.Visible = False
        '
        'Label183
        '
        Me.Label183.AutoSize = True
        Me.Label183.Location = New System.Drawing.Point(277, 263)
        Me.Label183.Margin = New System.Windows.Forms.Padding(0)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(37, 12)
        Me.Label183.TabIndex = 17315
        Me.Label183.Text = "Label1"
        Me.Label183.Visible = False
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Location = New System.Drawing.Point(269, 255)
        Me.Label182.Margin = New System.Windows.Forms.Padding(0)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(37, 12)
        Me.Label182.TabIndex = 17314
        Me.Label182.Text = "Label1"
        Me.Label182.Visible = False
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Location = New System.Drawing.Point(261, 247)
        Me.Label181.Margin = New System.Windows.Forms.Padding(0)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(37, 12)
        Me.Label181.TabIndex = 17313
        Me.Label181.Text = "Label1"
        Me.Label181.Visible = False
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Location = New System.Drawing.Point(253, 239)
        Me.Label180.Margin = New System.Windows.Forms.Padding(0)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(37, 12)
        Me.Label180.TabIndex = 17312
        Me.Label180.Text = "Label1"
        Me.Label180.Visible = False
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Location = New System.Drawing.Point(245, 231)
        Me.Label179.Margin = New System.Windows.Forms.Padding(0)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(37, 12)
        Me.Label179.TabIndex = 17311
        Me.Label179.Text = "Label1"
        Me.Label179.Visible = False
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Location = New System.Drawing.Point(237, 223)
        Me.Label178.Margin = New System.Windows.Forms.Padding(0)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(37, 12)
        Me.Label178.TabIndex = 17310
        Me.Label178.Text = "Label1"
        Me.Label178.Visible = False
        '
        'Label177
        '
        Me.Label177.AutoSize = True
        Me.Label177.Location = New System.Drawing.Point(229, 215)
        Me.Label177.Margin = New System.Windows.Forms.Padding(0)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(37, 12)
        Me.Label177.TabIndex = 17309
        Me.Label177.Text = "Label1"
        Me.Label177.Visible = False
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Location = New System.Drawing.Point(221, 207)
        Me.Label176.Margin = New System.Windows.Forms.Padding(0)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(37, 12)
        Me.Label176.TabIndex = 17308
        Me.Label176.Text = "Label1"
        Me.Label176.Visible = False
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Location = New System.Drawing.Point(213, 199)
        Me.Label175.Margin = New System.Windows.Forms.Padding(0)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(37, 12)
        Me.Label175.TabIndex = 17307
        Me.Label175.Text = "Label1"
        Me.Label175.Visible = False
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Location = New System.Drawing.Point(205, 191)
        Me.Label174.Margin = New System.Windows.Forms.Padding(0)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(37, 12)
        Me.Label174.TabIndex = 17306
        Me.Label174.Text = "Label1"
        Me.Label174.Visible = False
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Location = New System.Drawing.Point(197, 183)
        Me.Label173.Margin = New System.Windows.Forms.Padding(0)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(37, 12)
        Me.Label173.TabIndex = 17305
        Me.Label173.Text = "Label1"
        Me.Label173.Visible = False
        '
        'Label172
        '
        Me.Label172.AutoSize = True
        Me.Label172.Location = New System.Drawing.Point(189, 175)
        Me.Label172.Margin = New System.Windows.Forms.Padding(0)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(37, 12)
        Me.Label172.TabIndex = 17304
        Me.Label172.Text = "Label1"
        Me.Label172.Visible = False
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Location = New System.Drawing.Point(181, 167)
        Me.Label171.Margin = New System.Windows.Forms.Padding(0)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(37, 12)
        Me.Label171.TabIndex = 17303
        Me.Label171.Text = "Label1"
        Me.Label171.Visible = False
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Location = New System.Drawing.Point(173, 159)
        Me.Label170.Margin = New System.Windows.Forms.Padding(0)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(37, 12)
        Me.Label170.TabIndex = 17302
        Me.Label170.Text = "Label1"
        Me.Label170.Visible = False
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Location = New System.Drawing.Point(165, 151)
        Me.Label169.Margin = New System.Windows.Forms.Padding(0)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(37, 12)
        Me.Label169.TabIndex = 17301
        Me.Label169.Text = "Label1"
        Me.Label169.Visible = False
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Location = New System.Drawing.Point(157, 143)
        Me.Label168.Margin = New System.Windows.Forms.Padding(0)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(37, 12)
        Me.Label168.TabIndex = 17300
        Me.Label168.Text = "Label1"
        Me.Label168.Visible = False
        '
        'Label167
        '
        Me.Label167.AutoSize = True
        Me.Label167.Location = New System.Drawing.Point(149, 135)
        Me.Label167.Margin = New System.Windows.Forms.Padding(0)
        Me.Label167.Name = "Label167"
        Me.Label167.Size = New System.Drawing.Size(37, 12)
        Me.Label167.TabIndex = 17299
        Me.Label167.Text = "Label1"
        Me.Label167.Visible = False
        '
        'Label166
        '
        Me.Label166.AutoSize = True
        Me.Label166.Location = New System.Drawing.Point(141, 127)
        Me.Label166.Margin = New System.Windows.Forms.Padding(0)
        Me.Label166.Name = "Label166"
        Me.Label166.Size = New System.Drawing.Size(37, 12)
        Me.Label166.TabIndex = 17298
        Me.Label166.Text = "Label1"
        Me.Label166.Visible = False
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(133, 119)
        Me.Label165.Margin = New System.Windows.Forms.Padding(0)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(37, 12)
        Me.Label165.TabIndex = 17297
        Me.Label165.Text = "Label1"
        Me.Label165.Visible = False
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(125, 111)
        Me.Label164.Margin = New System.Windows.Forms.Padding(0)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(37, 12)
        Me.Label164.TabIndex = 17296
        Me.Label164.Text = "Label1"
        Me.Label164.Visible = False
        '
        'Label163
        '
        Me.Label163.AutoSize = True
        Me.Label163.Location = New System.Drawing.Point(117, 103)
        Me.Label163.Margin = New System.Windows.Forms.Padding(0)
        Me.Label163.Name = "Label163"
        Me.Label163.Size = New System.Drawing.Size(37, 12)
        Me.Label163.TabIndex = 17295
        Me.Label163.Text = "Label1"
        Me.Label163.Visible = False
        '
        'Label162
        '
        Me.Label162.AutoSize = True
        Me.Label162.Location = New System.Drawing.Point(109, 95)
        Me.Label162.Margin = New System.Windows.Forms.Padding(0)
        Me.Label162.Name = "Label162"
        Me.Label162.Size = New System.Drawing.Size(37, 12)
        Me.Label162.TabIndex = 17294
        Me.Label162.Text = "Label1"
        Me.Label162.Visible = False
        '
        'Label161
        '
        Me.Label161.AutoSize = True
        Me.Label161.Location = New System.Drawing.Point(101, 87)
        Me.Label161.Margin = New System.Windows.Forms.Padding(0)
        Me.Label161.Name = "Label161"
        Me.Label161.Size = New System.Drawing.Size(37, 12)
        Me.Label161.TabIndex = 17293
        Me.Label161.Text = "Label1"
        Me.Label161.Visible = False
        '
        'Label160
        '
        Me.Label160.AutoSize = True
        Me.Label160.Location = New System.Drawing.Point(93, 79)
        Me.Label160.Margin = New System.Windows.Forms.Padding(0)
        Me.Label160.Name = "Label160"
        Me.Label160.Size = New System.Drawing.Size(37, 12)
        Me.Label160.TabIndex = 17292
        Me.Label160.Text = "Label1"
        Me.Label160.Visible = False
        '
        'Label159
        '
        Me.Label159.AutoSize = True
        Me.Label159.Location = New System.Drawing.Point(85, 71)
        Me.Label159.Margin = New System.Windows.Forms.Padding(0)
        Me.Label159.Name = "Label159"
        Me.Label159.Size = New System.Drawing.Size(37, 12)
        Me.Label159.TabIndex = 17291
        Me.Label159.Text = "Label1"
        Me.Label159.Visible = False
        '
        'Label158
        '
        Me.Label158.AutoSize = True
        Me.Label158.Location = New System.Drawing.Point(77, 63)
        Me.Label158.Margin = New System.Windows.Forms.Padding(0)
        Me.Label158.Name = "Label158"
        Me.Label158.Size = New System.Drawing.Size(37, 12)
        Me.Label158.TabIndex = 17290
        Me.Label158.Text = "Label1"
        Me.Label158.Visible = False
        '
        'Label157
        '
        Me.Label157.AutoSize = True
        Me.Label157.Location = New System.Drawing.Point(69, 55)
        Me.Label157.Margin = New System.Windows.Forms.Padding(0)
        Me.Label157.Name = "Label157"
        Me.Label157.Size = New System.Drawing.Size(37, 12)
        Me.Label157.TabIndex = 17289
        Me.Label157.Text = "Label1"
        Me.Label157.Visible = False
        '
        'Label156
        '
        Me.Label156.AutoSize = True
        Me.Label156.Location = New System.Drawing.Point(61, 47)
        Me.Label156.Margin = New System.Windows.Forms.Padding(0)
        Me.Label156.Name = "Label156"
        Me.Label156.Size = New System.Drawing.Size(37, 12)
        Me.Label156.TabIndex = 17288
        Me.Label156.Text = "Label1"
        Me.Label156.Visible = False
        '
        'Label155
        '
        Me.Label155.AutoSize = True
        Me.Label155.Location = New System.Drawing.Point(53, 39)
        Me.Label155.Margin = New System.Windows.Forms.Padding(0)
        Me.Label155.Name = "Label155"
        Me.Label155.Size = New System.Drawing.Size(37, 12)
        Me.Label155.TabIndex = 17287
        Me.Label155.Text = "Label1"
        Me.Label155.Visible = False
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(45, 31)
        Me.Label154.Margin = New System.Windows.Forms.Padding(0)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(37, 12)
        Me.Label154.TabIndex = 17286
        Me.Label154.Text = "Label1"
        Me.Label154.Visible = False
        '
        'Label153
        '
        Me.Label153.AutoSize = True
        Me.Label153.Location = New System.Drawing.Point(37, 23)
        Me.Label153.Margin = New System.Windows.Forms.Padding(0)
        Me.Label153.Name = "Label153"
        Me.Label153.Size = New System.Drawing.Size(37, 12)
        Me.Label153.TabIndex = 17285
        Me.Label153.Text = "Label1"
        Me.Label153.Visible = False
        '
        'Label152
        '
        Me.Label152.AutoSize = True
        Me.Label152.Location = New System.Drawing.Point(29, 15)
        Me.Label152.Margin = New System.Windows.Forms.Padding(0)
        Me.Label152.Name = "Label152"
        Me.Label152.Size = New System.Drawing.Size(37, 12)
        Me.Label152.TabIndex = 17284
        Me.Label152.Text = "Label1"
        Me.Label152.Visible = False
        '
        'Label151
        '
        Me.Label151.AutoSize = True
        Me.Label151.Location = New System.Drawing.Point(21, 7)
        Me.Label151.Margin = New System.Windows.Forms.Padding(0)
        Me.Label151.Name = "Label151"
        Me.Label151.Size = New System.Drawing.Size(37, 12)
        Me.Label151.TabIndex = 17283
        Me.Label151.Text = "Label1"
        Me.Label151.Visible = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(5, -9)
        Me.Label149.Margin = New System.Windows.Forms.Padding(0)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(37, 12)
        Me.Label149.TabIndex = 17281
        Me.Label149.Text = "Label1"
        Me.Label149.Visible = False
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Location = New System.Drawing.Point(-3, -17)
        Me.Label148.Margin = New System.Windows.Forms.Padding(0)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(37, 12)
        Me.Label148.TabIndex = 17280
        Me.Label148.Text = "Label1"
        Me.Label148.Visible = False
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Location = New System.Drawing.Point(-11, -25)
        Me.Label147.Margin = New System.Windows.Forms.Padding(0)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(37, 12)
        Me.Label147.TabIndex = 17279
        Me.Label147.Text = "Label1"
        Me.Label147.Visible = False
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Location = New System.Drawing.Point(711, 695)
        Me.Label146.Margin = New System.Windows.Forms.Padding(0)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(37, 12)
        Me.Label146.TabIndex = 17278
        Me.Label146.Text = "Label1"
        Me.Label146.Visible = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(13, -1)
        Me.Label150.Margin = New System.Windows.Forms.Padding(0)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(37, 12)
        Me.Label150.TabIndex = 17282
        Me.Label150.Text = "Label1"
        Me.Label150.Visible = False
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(703, 687)
        Me.Label145.Margin = New System.Windows.Forms.Padding(0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(37, 12)
        Me.Label145.TabIndex = 17277
        Me.Label145.Text = "Label1"
        Me.Label145.Visible = False
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Location = New System.Drawing.Point(695, 679)
        Me.Label144.Margin = New System.Windows.Forms.Padding(0)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(37, 12)
        Me.Label144.TabIndex = 17276
        Me.Label144.Text = "Label1"
        Me.Label144.Visible = False
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Location = New System.Drawing.Point(687, 671)
        Me.Label143.Margin = New System.Windows.Forms.Padding(0)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(37, 12)
        Me.Label143.TabIndex = 17275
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
        Me.Label142.TabIndex = 17274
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
        Me.Label141.TabIndex = 17273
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
        Me.Label140.TabIndex = 17272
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
        Me.Label139.TabIndex = 17271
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
        Me.Label138.TabIndex = 17270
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
        Me.Label137.TabIndex = 17269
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
        Me.Label136.TabIndex = 17268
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
        Me.Label135.TabIndex = 17267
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
        Me.Label133.TabIndex = 17265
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
        Me.Label131.TabIndex = 17263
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
        Me.Label132.TabIndex = 17264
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
        Me.Label130.TabIndex = 17262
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
        Me.Label129.TabIndex = 17261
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
        Me.Label128.TabIndex = 17260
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
        Me.Label134.TabIndex = 17266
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
        Me.Label127.TabIndex = 17259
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
        Me.Label126.TabIndex = 17258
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
        Me.Label125.TabIndex = 17257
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
        Me.Label124.TabIndex = 17256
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
        Me.Label123.TabIndex = 17255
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
        Me.Label122.TabIndex = 17254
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
        Me.Label121.TabIndex = 17253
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
        Me.Label120.TabIndex = 17252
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
        Me.Label119.TabIndex = 17251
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
        Me.Label118.TabIndex = 17250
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
        Me.Label117.TabIndex = 17249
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
        Me.Label115.TabIndex = 17247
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
        Me.Label114.TabIndex = 17246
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
        Me.Label116.TabIndex = 17248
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
        Me.Label112.TabIndex = 17244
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
        Me.Label111.TabIndex = 17243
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
        Me.Label110.TabIndex = 17242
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
        Me.Label19.TabIndex = 17241
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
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
        'Label451
        '
        Me.Label451.AutoSize = True
        Me.Label451.Location = New System.Drawing.Point(0, 0)
        Me.Label451.Margin = New System.Windows.Forms.Padding(0)
        Me.Label451.Name = "Label451"
        Me.Label451.Size = New System.Drawing.Size(37, 12)
        Me.Label451.TabIndex = 153
        Me.Label451.Text = "Label1"
        '
        'Label450
        '
        Me.Label450.AutoSize = True
        Me.Label450.Location = New System.Drawing.Point(0, 0)
        Me.Label450.Margin = New System.Windows.Forms.Padding(0)
        Me.Label450.Name = "Label450"
        Me.Label450.Size = New System.Drawing.Size(37, 12)
        Me.Label450.TabIndex = 152
        Me.Label450.Text = "Label1"
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(0, 0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(50, 22)
        Me.Text4110.TabIndex = 151
        Me.Text4110.Text = "TextBox1"
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(0, 0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(50, 22)
        Me.Text4109.TabIndex = 150
        Me.Text4109.Text = "TextBox1"
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(0, 0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(50, 22)
        Me.Text4108.TabIndex = 149
        Me.Text4108.Text = "TextBox1"
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(0, 0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(50, 22)
        Me.Text4107.TabIndex = 148
        Me.Text4107.Text = "TextBox1"
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(0, 0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(50, 22)
        Me.Text4106.TabIndex = 147
        Me.Text4106.Text = "TextBox1"
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(0, 0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(50, 22)
        Me.Text4105.TabIndex = 146
        Me.Text4105.Text = "TextBox1"
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(0, 0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(50, 22)
        Me.Text4104.TabIndex = 145
        Me.Text4104.Text = "TextBox1"
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(0, 0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(50, 22)
        Me.Text4103.TabIndex = 144
        Me.Text4103.Text = "TextBox1"
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(0, 0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(50, 22)
        Me.Text4102.TabIndex = 143
        Me.Text4102.Text = "TextBox1"
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(0, 0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(50, 22)
        Me.Text4101.TabIndex = 142
        Me.Text4101.Text = "TextBox1"
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(0, 0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(50, 22)
        Me.Text4100.TabIndex = 141
        Me.Text4100.Text = "TextBox1"
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(0, 0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(50, 22)
        Me.Text499.TabIndex = 140
        Me.Text499.Text = "TextBox1"
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(0, 0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(50, 22)
        Me.Text498.TabIndex = 139
        Me.Text498.Text = "TextBox1"
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(0, 0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(50, 22)
        Me.Text497.TabIndex = 138
        Me.Text497.Text = "TextBox1"
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(0, 0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(50, 22)
        Me.Text496.TabIndex = 137
        Me.Text496.Text = "TextBox1"
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(0, 0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(50, 22)
        Me.Text495.TabIndex = 136
        Me.Text495.Text = "TextBox1"
        '
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(0, 0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(50, 22)
        Me.Text494.TabIndex = 135
        Me.Text494.Text = "TextBox1"
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(0, 0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(50, 22)
        Me.Text493.TabIndex = 134
        Me.Text493.Text = "TextBox1"
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(0, 0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(50, 22)
        Me.Text492.TabIndex = 133
        Me.Text492.Text = "TextBox1"
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(0, 0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(50, 22)
        Me.Text490.TabIndex = 131
        Me.Text490.Text = "TextBox1"
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(0, 0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(50, 22)
        Me.Text489.TabIndex = 130
        Me.Text489.Text = "TextBox1"
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(0, 0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(50, 22)
        Me.Text491.TabIndex = 132
        Me.Text491.Text = "TextBox1"
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(0, 0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(50, 22)
        Me.Text488.TabIndex = 129
        Me.Text488.Text = "TextBox1"
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(0, 0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(50, 22)
        Me.Text487.TabIndex = 128
        Me.Text487.Text = "TextBox1"
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(0, 0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(50, 22)
        Me.Text486.TabIndex = 127
        Me.Text486.Text = "TextBox1"
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(0, 0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(50, 22)
        Me.Text485.TabIndex = 126
        Me.Text485.Text = "TextBox1"
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(0, 0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(50, 22)
        Me.Text484.TabIndex = 125
        Me.Text484.Text = "TextBox1"
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(0, 0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(50, 22)
        Me.Text483.TabIndex = 124
        Me.Text483.Text = "TextBox1"
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(0, 0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(50, 22)
        Me.Text482.TabIndex = 123
        Me.Text482.Text = "TextBox1"
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(0, 0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(50, 22)
        Me.Text481.TabIndex = 122
        Me.Text481.Text = "TextBox1"
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(0, 0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(50, 22)
        Me.Text480.TabIndex = 121
        Me.Text480.Text = "TextBox1"
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(0, 0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(50, 22)
        Me.Text479.TabIndex = 120
        Me.Text479.Text = "TextBox1"
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(0, 0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(50, 22)
        Me.Text478.TabIndex = 119
        Me.Text478.Text = "TextBox1"
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(0, 0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(50, 22)
        Me.Text477.TabIndex = 118
        Me.Text477.Text = "TextBox1"
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(0, 0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(50, 22)
        Me.Text476.TabIndex = 117
        Me.Text476.Text = "TextBox1"
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(0, 0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(50, 22)
        Me.Text475.TabIndex = 116
        Me.Text475.Text = "TextBox1"
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(0, 0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(50, 22)
        Me.Text474.TabIndex = 115
        Me.Text474.Text = "TextBox1"
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(0, 0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(50, 22)
        Me.Text473.TabIndex = 114
        Me.Text473.Text = "TextBox1"
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(0, 0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(50, 22)
        Me.Text472.TabIndex = 113
        Me.Text472.Text = "TextBox1"
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(0, 0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(50, 22)
        Me.Text471.TabIndex = 112
        Me.Text471.Text = "TextBox1"
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(0, 0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(50, 22)
        Me.Text470.TabIndex = 111
        Me.Text470.Text = "TextBox1"
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(0, 0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(50, 22)
        Me.Text469.TabIndex = 110
        Me.Text469.Text = "TextBox1"
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(0, 0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(50, 22)
        Me.Text468.TabIndex = 109
        Me.Text468.Text = "TextBox1"
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(0, 0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(50, 22)
        Me.Text467.TabIndex = 108
        Me.Text467.Text = "TextBox1"
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(0, 0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(50, 22)
        Me.Text466.TabIndex = 107
        Me.Text466.Text = "TextBox1"
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(0, 0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(50, 22)
        Me.Text465.TabIndex = 106
        Me.Text465.Text = "TextBox1"
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(0, 0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(50, 22)
        Me.Text464.TabIndex = 105
        Me.Text464.Text = "TextBox1"
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(0, 0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(50, 22)
        Me.Text463.TabIndex = 104
        Me.Text463.Text = "TextBox1"
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(0, 0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(50, 22)
        Me.Text462.TabIndex = 103
        Me.Text462.Text = "TextBox1"
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(0, 0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(50, 22)
        Me.Text461.TabIndex = 102
        Me.Text461.Text = "TextBox1"
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(0, 0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(50, 22)
        Me.Text460.TabIndex = 101
        Me.Text460.Text = "TextBox1"
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(0, 0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(50, 22)
        Me.Text459.TabIndex = 100
        Me.Text459.Text = "TextBox1"
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(0, 0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(50, 22)
        Me.Text458.TabIndex = 99
        Me.Text458.Text = "TextBox1"
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(0, 0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(50, 22)
        Me.Text457.TabIndex = 98
        Me.Text457.Text = "TextBox1"
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(0, 0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(50, 22)
        Me.Text456.TabIndex = 97
        Me.Text456.Text = "TextBox1"
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(0, 0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(50, 22)
        Me.Text455.TabIndex = 96
        Me.Text455.Text = "TextBox1"
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(0, 0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(50, 22)
        Me.Text454.TabIndex = 95
        Me.Text454.Text = "TextBox1"
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(0, 0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(50, 22)
        Me.Text453.TabIndex = 94
        Me.Text453.Text = "TextBox1"
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(0, 0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(50, 22)
        Me.Text452.TabIndex = 93
        Me.Text452.Text = "TextBox1"
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(0, 0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(50, 22)
        Me.Text451.TabIndex = 92
        Me.Text451.Text = "TextBox1"
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(0, 0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(50, 22)
        Me.Text450.TabIndex = 91
        Me.Text450.Text = "TextBox1"
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(0, 0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(50, 22)
        Me.Text449.TabIndex = 90
        Me.Text449.Text = "TextBox1"
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(0, 0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(50, 22)
    End Sub

End Class
