Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'Label1102
        '
        Me.Label1102.Size = New System.Drawing.Size(37, 12)
        Me.Label1102.TabIndex = 16341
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
        Me.Label1101.TabIndex = 16340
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
        Me.Label1100.TabIndex = 16339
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
        Me.Label199.TabIndex = 16338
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
        Me.Label198.TabIndex = 16337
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
        Me.Label197.TabIndex = 16336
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
        Me.Label196.TabIndex = 16335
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
        Me.Label195.TabIndex = 16334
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
        Me.Label194.TabIndex = 16333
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
        Me.Label193.TabIndex = 16332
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
        Me.Label192.TabIndex = 16331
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
        Me.Label191.TabIndex = 16330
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
        Me.Label190.TabIndex = 16329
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
        Me.Label189.TabIndex = 16328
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
        Me.Label188.TabIndex = 16327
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
        Me.Label187.TabIndex = 16326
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
        Me.Label186.TabIndex = 16325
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
        Me.Label185.TabIndex = 16324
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
        Me.Label184.TabIndex = 16323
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
        Me.Label183.TabIndex = 16322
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
        Me.Label182.TabIndex = 16321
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
        Me.Label181.TabIndex = 16320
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
        Me.Label180.TabIndex = 16319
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
        Me.Label179.TabIndex = 16318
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
        Me.Label178.TabIndex = 16317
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
        Me.Label177.TabIndex = 16316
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
        Me.Label176.TabIndex = 16315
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
        Me.Label175.TabIndex = 16314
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
        Me.Label174.TabIndex = 16313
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
        Me.Label173.TabIndex = 16312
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
        Me.Label172.TabIndex = 16311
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
        Me.Label171.TabIndex = 16310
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
        Me.Label170.TabIndex = 16309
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
        Me.Label169.TabIndex = 16308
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
        Me.Label168.TabIndex = 16307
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
        Me.Label167.TabIndex = 16306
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
        Me.Label166.TabIndex = 16305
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
        Me.Label165.TabIndex = 16304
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
        Me.Label164.TabIndex = 16303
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
        Me.Label163.TabIndex = 16302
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
        Me.Label162.TabIndex = 16301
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
        Me.Label161.TabIndex = 16300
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
        Me.Label160.TabIndex = 16299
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
        Me.Label159.TabIndex = 16298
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
        Me.Label158.TabIndex = 16297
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
        Me.Label157.TabIndex = 16296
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
        Me.Label156.TabIndex = 16295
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
        Me.Label155.TabIndex = 16294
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
        Me.Label154.TabIndex = 16293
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
        Me.Label153.TabIndex = 16292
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
        Me.Label152.TabIndex = 16291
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
        Me.Label151.TabIndex = 16290
        Me.Label151.Text = "Label1"
        Me.Label151.Visible = False
        '
        'Label150
        '
        Me.Label150.AutoSize = True
        Me.Label150.Location = New System.Drawing.Point(13, -1)
        Me.Label150.Margin = New System.Windows.Forms.Padding(0)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(37, 12)
        Me.Label150.TabIndex = 16289
        Me.Label150.Text = "Label1"
        Me.Label150.Visible = False
        '
        'Label149
        '
        Me.Label149.AutoSize = True
        Me.Label149.Location = New System.Drawing.Point(5, -9)
        Me.Label149.Margin = New System.Windows.Forms.Padding(0)
        Me.Label149.Name = "Label149"
        Me.Label149.Size = New System.Drawing.Size(37, 12)
        Me.Label149.TabIndex = 16288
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
        Me.Label148.TabIndex = 16287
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
        Me.Label147.TabIndex = 16286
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
        Me.Label146.TabIndex = 16285
        Me.Label146.Text = "Label1"
        Me.Label146.Visible = False
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Location = New System.Drawing.Point(703, 687)
        Me.Label145.Margin = New System.Windows.Forms.Padding(0)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(37, 12)
        Me.Label145.TabIndex = 16284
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
        Me.Label144.TabIndex = 16283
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
        Me.Label143.TabIndex = 16282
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
        Me.Label142.TabIndex = 16281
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
        Me.Label141.TabIndex = 16280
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
        Me.Label140.TabIndex = 16279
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
        Me.Label139.TabIndex = 16278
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
        Me.Label138.TabIndex = 16277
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
        Me.Label137.TabIndex = 16276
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
        Me.Label136.TabIndex = 16275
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
        Me.Label135.TabIndex = 16274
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
        Me.Label133.TabIndex = 16272
        Me.Label133.Text = "Label1"
        Me.Label133.Visible = False
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Location = New System.Drawing.Point(599, 583)
        Me.Label132.Margin = New System.Windows.Forms.Padding(0)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(37, 12)
        Me.Label132.TabIndex = 16271
        Me.Label132.Text = "Label1"
        Me.Label132.Visible = False
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Location = New System.Drawing.Point(591, 575)
        Me.Label131.Margin = New System.Windows.Forms.Padding(0)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(37, 12)
        Me.Label131.TabIndex = 16270
        Me.Label131.Text = "Label1"
        Me.Label131.Visible = False
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Location = New System.Drawing.Point(583, 567)
        Me.Label130.Margin = New System.Windows.Forms.Padding(0)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(37, 12)
        Me.Label130.TabIndex = 16269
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
        Me.Label129.TabIndex = 16268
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
        Me.Label128.TabIndex = 16267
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
        Me.Label134.TabIndex = 16273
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
        Me.Label127.TabIndex = 16266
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
        Me.Label126.TabIndex = 16265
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
        Me.Label125.TabIndex = 16264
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
        Me.Label124.TabIndex = 16263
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
        Me.Label123.TabIndex = 16262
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
        Me.Label122.TabIndex = 16261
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
        Me.Label121.TabIndex = 16260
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
        Me.Label120.TabIndex = 16259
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
        Me.Label119.TabIndex = 16258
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
        Me.Label118.TabIndex = 16257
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
        Me.Label117.TabIndex = 16256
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
        Me.Label115.TabIndex = 16254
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
        Me.Label114.TabIndex = 16253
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
        Me.Label116.TabIndex = 16255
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
        Me.Label112.TabIndex = 16251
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
        Me.Label111.TabIndex = 16250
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
        Me.Label110.TabIndex = 16249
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
        Me.Label19.TabIndex = 16248
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'CmdAray3
        '
        Me.CmdAray3.Location = New System.Drawing.Point(365, 351)
        Me.CmdAray3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray3.Name = "CmdAray3"
        Me.CmdAray3.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray3.TabIndex = 16762
        Me.CmdAray3.TabStop = False
        Me.CmdAray3.Text = "Button1"
        Me.CmdAray3.UseVisualStyleBackColor = True
        Me.CmdAray3.Visible = False
        '
        'CmdMore
        '
        Me.CmdMore.Location = New System.Drawing.Point(325, 235)
        Me.CmdMore.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMore.Name = "CmdMore"
        Me.CmdMore.Size = New System.Drawing.Size(49, 24)
        Me.CmdMore.TabIndex = 16665
        Me.CmdMore.Text = "CmdMore"
        Me.CmdMore.UseVisualStyleBackColor = True
        Me.CmdMore.Visible = False
        '
        'Text730
        '
        Me.Text730.Location = New System.Drawing.Point(638, 624)
        Me.Text730.Margin = New System.Windows.Forms.Padding(0)
        Me.Text730.Name = "Text730"
        Me.Text730.Size = New System.Drawing.Size(58, 22)
        Me.Text730.TabIndex = 16664
        Me.Text730.Text = "TextBox1"
        Me.Text730.Visible = False
        '
        'Text729
        '
        Me.Text729.Location = New System.Drawing.Point(630, 616)
        Me.Text729.Margin = New System.Windows.Forms.Padding(0)
        Me.Text729.Name = "Text729"
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 16663
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(622, 608)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 16662
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(614, 600)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 16661
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(606, 592)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 16660
        Me.Text726.Text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(598, 584)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 16659
        Me.Text725.Text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(590, 576)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 16658
        Me.Text724.Text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(582, 568)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 16657
        Me.Text723.Text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(574, 560)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 16656
        Me.Text722.Text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(566, 552)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 16655
        Me.Text721.Text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(103, 426)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 16654
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(558, 544)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 16653
        Me.Text821.Text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(550, 536)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 16652
        Me.Text820.Text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(542, 528)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 16651
        Me.Text819.Text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(534, 520)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 16650
        Me.Text818.Text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(526, 512)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 16649
        Me.Text817.Text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(518, 504)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 16648
        Me.Text816.Text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(510, 496)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 16647
        Me.Text815.Text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(502, 488)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 16646
        Me.Text814.Text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(494, 480)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 16645
        Me.Text813.Text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(486, 472)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 16644
        Me.Text611.Text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(478, 464)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 16643
        Me.Text812.Text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(470, 456)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 16642
        Me.Text811.Text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(462, 448)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 16641
        Me.Text810.Text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(454, 440)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 16640
        Me.Text89.Text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(446, 432)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 16639
        Me.Text88.Text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(438, 424)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 16638
        Me.Text87.Text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(430, 416)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 16637
        Me.Text86.Text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(238, 80)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 16636
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(353, 344)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 16635
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(345, 336)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 16634
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(303, 209)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 16633
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(422, 408)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 16632
        Me.Text620.Text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(414, 400)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 16631
        Me.Text619.Text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(406, 392)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 16630
        Me.Text618.Text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(398, 384)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 16629
        Me.Text617.Text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(390, 376)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 16628
        Me.Text616.Text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(382, 368)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 16627
        Me.Text615.Text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(374, 360)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
        Me.Text614.Name = "Text614"
        Me.Text614.Size = New System.Drawing.Size(58, 22)
        Me.Text614.TabIndex = 16626
        Me.Text614.Text = "TextBox1"
        Me.Text614.Visible = False
        '
        'Text613
        '
        Me.Text613.Location = New System.Drawing.Point(366, 352)
        Me.Text613.Margin = New System.Windows.Forms.Padding(0)
        Me.Text613.Name = "Text613"
        Me.Text613.Size = New System.Drawing.Size(58, 22)
        Me.Text613.TabIndex = 16625
        Me.Text613.Text = "TextBox1"
        Me.Text613.Visible = False
        '
        'Text612
        '
        Me.Text612.Location = New System.Drawing.Point(358, 344)
        Me.Text612.Margin = New System.Windows.Forms.Padding(0)
        Me.Text612.Name = "Text612"
        Me.Text612.Size = New System.Drawing.Size(58, 22)
        Me.Text612.TabIndex = 16624
        Me.Text612.Text = "TextBox1"
        Me.Text612.Visible = False
        '
        'TextB611
        '
        Me.TextB611.Location = New System.Drawing.Point(350, 336)
        Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
        Me.TextB611.Name = "TextB611"
        Me.TextB611.Size = New System.Drawing.Size(58, 22)
        Me.TextB611.TabIndex = 16623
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
        Me.FramKind.Location = New System.Drawing.Point(511, -23)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 58)
        Me.FramKind.TabIndex = 16231
        Me.FramKind.TabStop = False
        Me.FramKind.Text = "FramKind"
        Me.FramKind.Visible = False
        '
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(45, 31)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr5.TabIndex = 16230
        Me.TxtNbr5.Text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(37, 23)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr4.TabIndex = 16229
        Me.TxtNbr4.Text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(29, 15)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr3.TabIndex = 16228
        Me.TxtNbr3.Text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(21, 7)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr2.TabIndex = 16227
        Me.TxtNbr2.Text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(13, -1)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr1.TabIndex = 16226
        Me.TxtNbr1.Text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'Cmd120
        '
        Me.Cmd120.Location = New System.Drawing.Point(566, 556)
        Me.Cmd120.Name = "Cmd120"
        Me.Cmd120.Size = New System.Drawing.Size(59, 18)
        Me.Cmd120.TabIndex = 16225
        Me.Cmd120.Text = "Button1"
        Me.Cmd120.UseVisualStyleBackColor = True
        Me.Cmd120.Visible = False
        '
        'Cmd119
        '
        Me.Cmd119.Location = New System.Drawing.Point(558, 548)
        Me.Cmd119.Name = "Cmd119"
        Me.Cmd119.Size = New System.Drawing.Size(59, 18)
        Me.Cmd119.TabIndex = 16224
        Me.Cmd119.Text = "Button1"
        Me.Cmd119.UseVisualStyleBackColor = True
        Me.Cmd119.Visible = False
        '
        'Cmd118
        '
        Me.Cmd118.Location = New System.Drawing.Point(550, 540)
        Me.Cmd118.Name = "Cmd118"
        Me.Cmd118.Size = New System.Drawing.Size(59, 18)
        Me.Cmd118.TabIndex = 16223
        Me.Cmd118.Text = "Button1"
        Me.Cmd118.UseVisualStyleBackColor = True
        Me.Cmd118.Visible = False
        '
        'Cmd117
        '
        Me.Cmd117.Location = New System.Drawing.Point(542, 532)
        Me.Cmd117.Name = "Cmd117"
        Me.Cmd117.Size = New System.Drawing.Size(59, 18)
        Me.Cmd117.TabIndex = 16222
        Me.Cmd117.Text = "Button1"
        Me.Cmd117.UseVisualStyleBackColor = True
        Me.Cmd117.Visible = False
        '
        'Cmd116
        '
        Me.Cmd116.Location = New System.Drawing.Point(534, 524)
        Me.Cmd116.Name = "Cmd116"
        Me.Cmd116.Size = New System.Drawing.Size(59, 18)
        Me.Cmd116.TabIndex = 16221
        Me.Cmd116.Text = "Button1"
        Me.Cmd116.UseVisualStyleBackColor = True
        Me.Cmd116.Visible = False
        '
        'Cmd115
        '
        Me.Cmd115.Location = New System.Drawing.Point(526, 516)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 16220
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(518, 508)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 16219
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(510, 500)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 16218
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(502, 492)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 16217
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(494, 484)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 16216
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(486, 476)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 16215
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(478, 468)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 16214
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(470, 460)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 16213
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(462, 452)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 16212
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(454, 444)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 16211
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(446, 436)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 16210
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(438, 428)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 16209
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(430, 420)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 16208
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(422, 412)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 16207
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(414, 404)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 16206
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(406, 396)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 16205
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(398, 388)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 16204
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(390, 380)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 16203
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(382, 372)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 16202
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(374, 364)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 16201
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(366, 356)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 16200
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(358, 348)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 16199
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(350, 340)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 16198
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(342, 332)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 16197
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(367, 364)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 16196
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(359, 356)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn4.TabIndex = 16195
        Me.CmdReturn4.Text = "Button1"
        Me.CmdReturn4.UseVisualStyleBackColor = True
        Me.CmdReturn4.Visible = False
        '
        'CmdReturn3
        '
        Me.CmdReturn3.Location = New System.Drawing.Point(351, 348)
        Me.CmdReturn3.Name = "CmdReturn3"
        Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn3.TabIndex = 16194
        Me.CmdReturn3.Text = "Button1"
        Me.CmdReturn3.UseVisualStyleBackColor = True
        Me.CmdReturn3.Visible = False
        '
        'CmdReturn2
        '
        Me.CmdReturn2.Location = New System.Drawing.Point(343, 340)
        Me.CmdReturn2.Name = "CmdReturn2"
        Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn2.TabIndex = 16193
        Me.CmdReturn2.Text = "Button1"
        Me.CmdReturn2.UseVisualStyleBackColor = True
        Me.CmdReturn2.Visible = False
        '
        'CmdReturn1
        '
        Me.CmdReturn1.Location = New System.Drawing.Point(335, 332)
        Me.CmdReturn1.Name = "CmdReturn1"
        Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn1.TabIndex = 16192
        Me.CmdReturn1.Text = "Button1"
        Me.CmdReturn1.UseVisualStyleBackColor = True
        Me.CmdReturn1.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(371, 63)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(59, 18)
        Me.Cmd10.TabIndex = 16191
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(375, 39)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 18)
        Me.Cmd00.TabIndex = 16190
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(212, 29)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 16189
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(225, -13)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 16188
        Me.TxtNbr0.Text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'CmdPiOdr
        '
        Me.CmdPiOdr.Location = New System.Drawing.Point(300, 178)
        Me.CmdPiOdr.Name = "CmdPiOdr"
        Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
        Me.CmdPiOdr.TabIndex = 16187
        Me.CmdPiOdr.Text = "CmdPiOdr"
        Me.CmdPiOdr.UseVisualStyleBackColor = True
        Me.CmdPiOdr.Visible = False
        '
        'TextF2
        '
        Me.TextF2.Location = New System.Drawing.Point(297, 147)
        Me.TextF2.Name = "TextF2"
        Me.TextF2.Size = New System.Drawing.Size(69, 22)
        Me.TextF2.TabIndex = 16186
        Me.TextF2.Text = "TextF2"
        Me.TextF2.Visible = False
        '
        'TextQtNo
        '
        Me.TextQtNo.Location = New System.Drawing.Point(298, 117)
        Me.TextQtNo.Name = "TextQtNo"
        Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
        Me.TextQtNo.TabIndex = 16185
        Me.TextQtNo.Text = "TextQtNo"
        Me.TextQtNo.Visible = False
        '
        'TextPcnt
        '
        Me.TextPcnt.Location = New System.Drawing.Point(297, 88)
        Me.TextPcnt.Name = "TextPcnt"
        Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
        Me.TextPcnt.TabIndex = 16184
        Me.TextPcnt.Text = "TxtPcnt"
        Me.TextPcnt.Visible = False
        '
        'TxtCstm
        '
        Me.TxtCstm.Location = New System.Drawing.Point(295, 59)
        Me.TxtCstm.Name = "TxtCstm"
        Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
        Me.TxtCstm.TabIndex = 16183
        Me.TxtCstm.Text = "TxtCstm"
        Me.TxtCstm.Visible = False
        '
        'TxtCnty
        '
        Me.TxtCnty.Location = New System.Drawing.Point(295, 35)
        Me.TxtCnty.Name = "TxtCnty"
        Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
        Me.TxtCnty.TabIndex = 16182
        Me.TxtCnty.Text = "TxtCnty"
        Me.TxtCnty.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(293, 10)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(66, 22)
        Me.CmdSave.TabIndex = 16181
        Me.CmdSave.Text = "CmdSave"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(291, -13)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn0.TabIndex = 16180
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'CmdJalrinex
        '
        Me.CmdJalrinex.Location = New System.Drawing.Point(372, 88)
        Me.CmdJalrinex.Name = "CmdJalrinex"
        Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
        Me.CmdJalrinex.TabIndex = 16179
        Me.CmdJalrinex.Text = "CmdJalrinex"
        Me.CmdJalrinex.UseVisualStyleBackColor = True
        Me.CmdJalrinex.Visible = False
        '
        'CmdPrtA
        '
        Me.CmdPrtA.Location = New System.Drawing.Point(383, 253)
        Me.CmdPrtA.Name = "CmdPrtA"
        Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
        Me.CmdPrtA.TabIndex = 16178
        Me.CmdPrtA.Text = "CmdPrtA"
        Me.CmdPrtA.UseVisualStyleBackColor = True
        Me.CmdPrtA.Visible = False
        '
        'CmdPrt
        '
        Me.CmdPrt.Location = New System.Drawing.Point(379, 236)
        Me.CmdPrt.Name = "CmdPrt"
        Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
        Me.CmdPrt.TabIndex = 16177
        Me.CmdPrt.Text = "CmdPrt"
    End Sub
End Class
