Partial Class EXPALL
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponentPart4()
        Me.Text213.Size = New System.Drawing.Size(68, 22)
        Me.Text213.TabIndex = 385
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(512, 373)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(68, 22)
        Me.Text214.TabIndex = 386
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text215
        '
        Me.Text215.Location = New System.Drawing.Point(520, 381)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(68, 22)
        Me.Text215.TabIndex = 387
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(528, 389)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(68, 22)
        Me.Text216.TabIndex = 388
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(536, 397)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(68, 22)
        Me.Text217.TabIndex = 389
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(544, 405)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(68, 22)
        Me.Text218.TabIndex = 390
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(552, 413)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(68, 22)
        Me.Text219.TabIndex = 391
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(560, 421)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(68, 22)
        Me.Text220.TabIndex = 392
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(568, 429)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(68, 22)
        Me.Text221.TabIndex = 393
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(576, 437)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(68, 22)
        Me.Text222.TabIndex = 394
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(584, 445)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(68, 22)
        Me.Text223.TabIndex = 395
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(592, 453)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(68, 22)
        Me.Text224.TabIndex = 396
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(600, 461)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(68, 22)
        Me.Text225.TabIndex = 397
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(608, 469)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(68, 22)
        Me.Text226.TabIndex = 398
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(616, 477)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(68, 22)
        Me.Text227.TabIndex = 399
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(624, 485)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(68, 22)
        Me.Text228.TabIndex = 400
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(632, 493)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(68, 22)
        Me.Text229.TabIndex = 401
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(640, 501)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(68, 22)
        Me.Text230.TabIndex = 402
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(648, 509)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(68, 22)
        Me.Text231.TabIndex = 403
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(656, 517)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(68, 22)
        Me.Text232.TabIndex = 404
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(664, 525)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(68, 22)
        Me.Text233.TabIndex = 405
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(672, 533)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(68, 22)
        Me.Text234.TabIndex = 406
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(680, 541)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(68, 22)
        Me.Text235.TabIndex = 407
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(688, 549)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(68, 22)
        Me.Text236.TabIndex = 408
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(0, 0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(68, 22)
        Me.Text237.TabIndex = 409
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(8, 8)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(68, 22)
        Me.Text238.TabIndex = 410
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(16, 16)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(68, 22)
        Me.Text239.TabIndex = 411
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(24, 24)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(68, 22)
        Me.Text240.TabIndex = 412
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(32, 32)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(68, 22)
        Me.Text241.TabIndex = 413
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(40, 40)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(68, 22)
        Me.Text242.TabIndex = 414
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(48, 48)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(68, 22)
        Me.Text243.TabIndex = 415
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(56, 56)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(68, 22)
        Me.Text244.TabIndex = 416
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(64, 64)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(68, 22)
        Me.Text245.TabIndex = 417
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(72, 72)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(68, 22)
        Me.Text246.TabIndex = 418
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(80, 80)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(68, 22)
        Me.Text247.TabIndex = 419
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(88, 88)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(68, 22)
        Me.Text248.TabIndex = 420
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(96, 96)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(68, 22)
        Me.Text249.TabIndex = 421
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(104, 104)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(68, 22)
        Me.Text250.TabIndex = 422
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text251
        '
        Me.Text251.Location = New System.Drawing.Point(112, 112)
        Me.Text251.Name = "Text251"
        Me.Text251.Size = New System.Drawing.Size(68, 22)
        Me.Text251.TabIndex = 423
        Me.Text251.Text = "TextBox1"
        Me.Text251.Visible = False
        '
        'Text252
        '
        Me.Text252.Location = New System.Drawing.Point(120, 120)
        Me.Text252.Name = "Text252"
        Me.Text252.Size = New System.Drawing.Size(68, 22)
        Me.Text252.TabIndex = 424
        Me.Text252.Text = "TextBox1"
        Me.Text252.Visible = False
        '
        'Text253
        '
        Me.Text253.Location = New System.Drawing.Point(128, 128)
        Me.Text253.Name = "Text253"
        Me.Text253.Size = New System.Drawing.Size(68, 22)
        Me.Text253.TabIndex = 425
        Me.Text253.Text = "TextBox1"
        Me.Text253.Visible = False
        '
        'Text254
        '
        Me.Text254.Location = New System.Drawing.Point(136, 136)
        Me.Text254.Name = "Text254"
        Me.Text254.Size = New System.Drawing.Size(68, 22)
        Me.Text254.TabIndex = 426
        Me.Text254.Text = "TextBox1"
        Me.Text254.Visible = False
        '
        'Text255
        '
        Me.Text255.Location = New System.Drawing.Point(144, 144)
        Me.Text255.Name = "Text255"
        Me.Text255.Size = New System.Drawing.Size(68, 22)
        Me.Text255.TabIndex = 427
        Me.Text255.Text = "TextBox1"
        Me.Text255.Visible = False
        '
        'Text256
        '
        Me.Text256.Location = New System.Drawing.Point(152, 152)
        Me.Text256.Name = "Text256"
        Me.Text256.Size = New System.Drawing.Size(68, 22)
        Me.Text256.TabIndex = 428
        Me.Text256.Text = "TextBox1"
        Me.Text256.Visible = False
        '
        'Text257
        '
        Me.Text257.Location = New System.Drawing.Point(160, 160)
        Me.Text257.Name = "Text257"
        Me.Text257.Size = New System.Drawing.Size(68, 22)
        Me.Text257.TabIndex = 429
        Me.Text257.Text = "TextBox1"
        Me.Text257.Visible = False
        '
        'Text258
        '
        Me.Text258.Location = New System.Drawing.Point(168, 168)
        Me.Text258.Name = "Text258"
        Me.Text258.Size = New System.Drawing.Size(68, 22)
        Me.Text258.TabIndex = 430
        Me.Text258.Text = "TextBox1"
        Me.Text258.Visible = False
        '
        'Text259
        '
        Me.Text259.Location = New System.Drawing.Point(176, 176)
        Me.Text259.Name = "Text259"
        Me.Text259.Size = New System.Drawing.Size(68, 22)
        Me.Text259.TabIndex = 431
        Me.Text259.Text = "TextBox1"
        Me.Text259.Visible = False
        '
        'Text260
        '
        Me.Text260.Location = New System.Drawing.Point(184, 184)
        Me.Text260.Name = "Text260"
        Me.Text260.Size = New System.Drawing.Size(68, 22)
        Me.Text260.TabIndex = 432
        Me.Text260.Text = "TextBox1"
        Me.Text260.Visible = False
        '
        'Text261
        '
        Me.Text261.Location = New System.Drawing.Point(192, 192)
        Me.Text261.Name = "Text261"
        Me.Text261.Size = New System.Drawing.Size(68, 22)
        Me.Text261.TabIndex = 433
        Me.Text261.Text = "TextBox1"
        Me.Text261.Visible = False
        '
        'Text262
        '
        Me.Text262.Location = New System.Drawing.Point(200, 200)
        Me.Text262.Name = "Text262"
        Me.Text262.Size = New System.Drawing.Size(68, 22)
        Me.Text262.TabIndex = 434
        Me.Text262.Text = "TextBox1"
        Me.Text262.Visible = False
        '
        'Text263
        '
        Me.Text263.Location = New System.Drawing.Point(208, 208)
        Me.Text263.Name = "Text263"
        Me.Text263.Size = New System.Drawing.Size(68, 22)
        Me.Text263.TabIndex = 435
        Me.Text263.Text = "TextBox1"
        Me.Text263.Visible = False
        '
        'Text264
        '
        Me.Text264.Location = New System.Drawing.Point(216, 216)
        Me.Text264.Name = "Text264"
        Me.Text264.Size = New System.Drawing.Size(68, 22)
        Me.Text264.TabIndex = 436
        Me.Text264.Text = "TextBox1"
        Me.Text264.Visible = False
        '
        'Text265
        '
        Me.Text265.Location = New System.Drawing.Point(224, 224)
        Me.Text265.Name = "Text265"
        Me.Text265.Size = New System.Drawing.Size(68, 22)
        Me.Text265.TabIndex = 437
        Me.Text265.Text = "TextBox1"
        Me.Text265.Visible = False
        '
        'Text266
        '
        Me.Text266.Location = New System.Drawing.Point(232, 232)
        Me.Text266.Name = "Text266"
        Me.Text266.Size = New System.Drawing.Size(68, 22)
        Me.Text266.TabIndex = 438
        Me.Text266.Text = "TextBox1"
        Me.Text266.Visible = False
        '
        'Text267
        '
        Me.Text267.Location = New System.Drawing.Point(240, 240)
        Me.Text267.Name = "Text267"
        Me.Text267.Size = New System.Drawing.Size(68, 22)
        Me.Text267.TabIndex = 439
        Me.Text267.Text = "TextBox1"
        Me.Text267.Visible = False
        '
        'Text268
        '
        Me.Text268.Location = New System.Drawing.Point(248, 248)
        Me.Text268.Name = "Text268"
        Me.Text268.Size = New System.Drawing.Size(68, 22)
        Me.Text268.TabIndex = 440
        Me.Text268.Text = "TextBox1"
        Me.Text268.Visible = False
        '
        'Text269
        '
        Me.Text269.Location = New System.Drawing.Point(256, 256)
        Me.Text269.Name = "Text269"
        Me.Text269.Size = New System.Drawing.Size(68, 22)
        Me.Text269.TabIndex = 441
        Me.Text269.Text = "TextBox1"
        Me.Text269.Visible = False
        '
        'LblHelp
        '
        Me.LblHelp.AutoSize = True
        Me.LblHelp.Location = New System.Drawing.Point(308, 179)
        Me.LblHelp.Name = "LblHelp"
        Me.LblHelp.Size = New System.Drawing.Size(47, 12)
        Me.LblHelp.TabIndex = 15795
        Me.LblHelp.Text = "LblHelp"
        Me.LblHelp.Visible = False
        '
        'CmdSeed
        '
        Me.CmdSeed.Location = New System.Drawing.Point(200, 16)
        Me.CmdSeed.Name = "CmdSeed"
        Me.CmdSeed.Size = New System.Drawing.Size(51, 34)
        Me.CmdSeed.TabIndex = 15796
        Me.CmdSeed.Text = "CmdSeed"
        Me.CmdSeed.UseVisualStyleBackColor = True
        Me.CmdSeed.Visible = False
        '
        'BtnWatchMv
        '
        Me.BtnWatchMv.Location = New System.Drawing.Point(591, 142)
        Me.BtnWatchMv.Name = "BtnWatchMv"
        Me.BtnWatchMv.Size = New System.Drawing.Size(68, 29)
        Me.BtnWatchMv.TabIndex = 15797
        Me.BtnWatchMv.Text = "BtnWatchMv"
        Me.BtnWatchMv.UseVisualStyleBackColor = True
        Me.BtnWatchMv.Visible = False
        '
        'CmdCmb
        '
        Me.CmdCmb.Location = New System.Drawing.Point(317, 447)
        Me.CmdCmb.Name = "CmdCmb"
        Me.CmdCmb.Size = New System.Drawing.Size(61, 27)
        Me.CmdCmb.TabIndex = 15798
        Me.CmdCmb.Text = "CmdCmb"
        Me.CmdCmb.UseVisualStyleBackColor = True
        Me.CmdCmb.Visible = False
        '
        'TextFlashA
        '
        Me.TextFlashA.Location = New System.Drawing.Point(770, 104)
        Me.TextFlashA.Name = "TextFlashA"
        Me.TextFlashA.Size = New System.Drawing.Size(63, 22)
        Me.TextFlashA.TabIndex = 15799
        Me.TextFlashA.Text = "TextFlashA"
        Me.TextFlashA.Visible = False
        '
        'EXPALL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.TextFlashA)
        Me.Controls.Add(Me.CmdCmb)
        Me.Controls.Add(Me.BtnWatchMv)
        Me.Controls.Add(Me.CmdSeed)
        Me.Controls.Add(Me.LblHelp)
        Me.Controls.Add(Me.Text269)
        Me.Controls.Add(Me.Text268)
        Me.Controls.Add(Me.Text267)
        Me.Controls.Add(Me.Text266)
        Me.Controls.Add(Me.Text265)
        Me.Controls.Add(Me.Text264)
        Me.Controls.Add(Me.Text263)
        Me.Controls.Add(Me.Text262)
        Me.Controls.Add(Me.Text261)
        Me.Controls.Add(Me.Text260)
        Me.Controls.Add(Me.Text259)
        Me.Controls.Add(Me.Text258)
        Me.Controls.Add(Me.Text257)
        Me.Controls.Add(Me.Text256)
        Me.Controls.Add(Me.Text255)
        Me.Controls.Add(Me.Text254)
        Me.Controls.Add(Me.Text253)
        Me.Controls.Add(Me.Text252)
        Me.Controls.Add(Me.Text251)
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
        Me.Controls.Add(Me.Text215)
        Me.Controls.Add(Me.Text214)
        Me.Controls.Add(Me.Text213)
        Me.Controls.Add(Me.Text212)
        Me.Controls.Add(Me.Text211)
        Me.Controls.Add(Me.Text210)
        Me.Controls.Add(Me.Text29)
        Me.Controls.Add(Me.Text28)
        Me.Controls.Add(Me.Text27)
        Me.Controls.Add(Me.Text26)
        Me.Controls.Add(Me.Text25)
        Me.Controls.Add(Me.Text24)
        Me.Controls.Add(Me.Text23)
        Me.Controls.Add(Me.Text22)
        Me.Controls.Add(Me.Text21)
        Me.Controls.Add(Me.Text20)
        Me.Controls.Add(Me.Text169)
        Me.Controls.Add(Me.Text168)
        Me.Controls.Add(Me.Text167)
        Me.Controls.Add(Me.Text166)
        Me.Controls.Add(Me.Text165)
        Me.Controls.Add(Me.Text164)
        Me.Controls.Add(Me.Text144)
        Me.Controls.Add(Me.Text143)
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
        Me.Controls.Add(Me.CmdAzure)
        Me.Controls.Add(Me.CmdCloud)
        Me.Controls.Add(Me.CmdBusy)
        Me.Controls.Add(Me.CmdGoTutor)
        Me.Controls.Add(Me.CmdRpt23)
        Me.Controls.Add(Me.CmdRpt22)
        Me.Controls.Add(Me.CmdRpt21)
        Me.Controls.Add(Me.CmdRpt20)
        Me.Controls.Add(Me.CmdRpt19)
        Me.Controls.Add(Me.CmdRpt18)
        Me.Controls.Add(Me.CmdRpt17)
        Me.Controls.Add(Me.CmdRpt15)
        Me.Controls.Add(Me.CmdRpt16)
        Me.Controls.Add(Me.CmdRpt14)
        Me.Controls.Add(Me.CmdRpt13)
        Me.Controls.Add(Me.CmdRpt12)
        Me.Controls.Add(Me.CmdRpt11)
        Me.Controls.Add(Me.CmdRpt10)
        Me.Controls.Add(Me.CmdRpt9)
        Me.Controls.Add(Me.CmdRpt8)
        Me.Controls.Add(Me.CmdRpt7)
        Me.Controls.Add(Me.CmdRpt6)
        Me.Controls.Add(Me.CmdRpt5)
        Me.Controls.Add(Me.CmdRpt4)
        Me.Controls.Add(Me.CmdRpt3)
        Me.Controls.Add(Me.CmdRpt2)
        Me.Controls.Add(Me.CmdRpt1)
        Me.Controls.Add(Me.CmdRpt0)
        Me.Controls.Add(Me.BtnEnter)
        Me.Controls.Add(Me.BtnLeave)
        Me.Controls.Add(Me.BtnBack)
        Me.Controls.Add(Me.BtnGoHome)
        Me.Controls.Add(Me.BtnVm)
        Me.Controls.Add(Me.BtnLocal)
        Me.Controls.Add(Me.LblExp1)
        Me.Controls.Add(Me.CmdShow1)
        Me.Controls.Add(Me.CmdShow0)
        Me.Controls.Add(Me.CmdTutor10)
        Me.Controls.Add(Me.CmdTutor9)
        Me.Controls.Add(Me.CmdTutor8)
        Me.Controls.Add(Me.CmdTutor7)
        Me.Controls.Add(Me.CmdTutor6)
        Me.Controls.Add(Me.CmdTutor5)
        Me.Controls.Add(Me.CmdTutor4)
        Me.Controls.Add(Me.CmdTutor3)
        Me.Controls.Add(Me.CmdTutor2)
        Me.Controls.Add(Me.CmdTutor1)
        Me.Controls.Add(Me.CmdTutor0)
        Me.Controls.Add(Me.LblExp0)
        Me.Controls.Add(Me.CmdDoBig)
        Me.Controls.Add(Me.CmdBig)
        Me.Controls.Add(Me.TextFlash)
        Me.Controls.Add(Me.CmdCardBuy)
        Me.Controls.Add(Me.CmdTfrBuy)
        Me.Controls.Add(Me.CmdMenu)
        Me.Controls.Add(Me.CmdChgVer)
        Me.Controls.Add(Me.CmdExtend)
        Me.Controls.Add(Me.CmdCntyA12)
        Me.Controls.Add(Me.CmdPkg2A1)
        Me.Controls.Add(Me.Label115)
        Me.Controls.Add(Me.Label114)
        Me.Controls.Add(Me.Label113)
        Me.Controls.Add(Me.CmdChoDpt)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label110)
        Me.Controls.Add(Me.Label112)
        Me.Controls.Add(Me.Label111)
        Me.Controls.Add(Me.Text16)
        Me.Controls.Add(Me.Text15)
        Me.Controls.Add(Me.Text14)
        Me.Controls.Add(Me.Text13)
        Me.Controls.Add(Me.Text12)
        Me.Controls.Add(Me.Text11)
        Me.Controls.Add(Me.Text10)
        Me.Controls.Add(Me.FramDpt)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CmdNoteBook)
        Me.Controls.Add(Me.CmdNet)
        Me.Controls.Add(Me.CmdSin)
        Me.Controls.Add(Me.CmdMtnA15)
        Me.Controls.Add(Me.CmdMtnA14)
        Me.Controls.Add(Me.CmdMtnA13)
        Me.Controls.Add(Me.CmdMtnA12)
        Me.Controls.Add(Me.CmdMtnA11)
        Me.Controls.Add(Me.CmdMtnA10)
        Me.Controls.Add(Me.CmdMtnA9)
        Me.Controls.Add(Me.CmdMtnA8)
        Me.Controls.Add(Me.CmdMtnA7)
        Me.Controls.Add(Me.CmdMtnA6)
        Me.Controls.Add(Me.CmdMtnA5)
        Me.Controls.Add(Me.CmdMtnA4)
        Me.Controls.Add(Me.CmdMtnA3)
        Me.Controls.Add(Me.CmdMtnA2)
        Me.Controls.Add(Me.CmdMtnA1)
        Me.Controls.Add(Me.CmdMtnA0)
        Me.Controls.Add(Me.CmdStatA15)
        Me.Controls.Add(Me.CmdStatA14)
        Me.Controls.Add(Me.CmdStatA13)
        Me.Controls.Add(Me.CmdStatA12)
        Me.Controls.Add(Me.CmdSatA11)
        Me.Controls.Add(Me.CmdStatA11)
        Me.Controls.Add(Me.CmdStatA10)
        Me.Controls.Add(Me.CmdStatA9)
        Me.Controls.Add(Me.CmdStatA8)
        Me.Controls.Add(Me.CmdStatA7)
        Me.Controls.Add(Me.CmdStatA6)
        Me.Controls.Add(Me.CmdStatA5)
        Me.Controls.Add(Me.CmdStatA4)
        Me.Controls.Add(Me.CmdStatA3)
        Me.Controls.Add(Me.CmdStatA2)
        Me.Controls.Add(Me.CmdStatA1)
        Me.Controls.Add(Me.CmdStatA0)
        Me.Controls.Add(Me.CmdStkA15)
        Me.Controls.Add(Me.CmdStkA14)
        Me.Controls.Add(Me.CmdStkA13)
        Me.Controls.Add(Me.CmdStkA12)
        Me.Controls.Add(Me.CmdStkA11)
        Me.Controls.Add(Me.CmdStkA10)
        Me.Controls.Add(Me.CmdStkA9)
        Me.Controls.Add(Me.CmdStkA8)
        Me.Controls.Add(Me.CmdStkA7)
        Me.Controls.Add(Me.CmdStkA6)
        Me.Controls.Add(Me.CmdStkA5)
        Me.Controls.Add(Me.CmdStkA4)
        Me.Controls.Add(Me.CmdStkA3)
        Me.Controls.Add(Me.CmdStkA2)
        Me.Controls.Add(Me.CmdStkA1)
        Me.Controls.Add(Me.CmdStkA0)
        Me.Controls.Add(Me.CmdPayA15)
        Me.Controls.Add(Me.CmdPayA14)
        Me.Controls.Add(Me.CmdPayA13)
        Me.Controls.Add(Me.CmdPayA12)
        Me.Controls.Add(Me.CmdPayA11)
        Me.Controls.Add(Me.CmdPayA10)
        Me.Controls.Add(Me.CmdPayA9)
        Me.Controls.Add(Me.CmdPayA8)
        Me.Controls.Add(Me.CmdPayA7)
        Me.Controls.Add(Me.CmdPayA6)
        Me.Controls.Add(Me.CmdPayA5)
        Me.Controls.Add(Me.CmdPayA4)
        Me.Controls.Add(Me.CmdPayA3)
        Me.Controls.Add(Me.CmdPayA2)
        Me.Controls.Add(Me.CmdPayA1)
        Me.Controls.Add(Me.CmdPayA0)
        Me.Controls.Add(Me.CmdPkg2A15)
        Me.Controls.Add(Me.CmdPkg2A14)
        Me.Controls.Add(Me.CmdPkg2A13)
        Me.Controls.Add(Me.CmdPkg2A12)
        Me.Controls.Add(Me.CmdPkg2A11)
        Me.Controls.Add(Me.CmdPkg2A10)
        Me.Controls.Add(Me.CmdPkg2A9)
        Me.Controls.Add(Me.CmdPkg2A8)
        Me.Controls.Add(Me.CmdPkg2A7)
        Me.Controls.Add(Me.CmdPkg2A6)
        Me.Controls.Add(Me.CmdPkg2A5)
        Me.Controls.Add(Me.CmdPkg2A4)
        Me.Controls.Add(Me.CmdPkg2A3)
        Me.Controls.Add(Me.CmdPkg2A2)
        Me.Controls.Add(Me.CndPkg2A1)
        Me.Controls.Add(Me.CmdPkg2A0)
        Me.Controls.Add(Me.CmdPkgA15)
        Me.Controls.Add(Me.CmdPkgA14)
        Me.Controls.Add(Me.CmdPkgA13)
        Me.Controls.Add(Me.CmdPkgA12)
        Me.Controls.Add(Me.CmdPkgA11)
        Me.Controls.Add(Me.CmdPkgA10)
        Me.Controls.Add(Me.CmdPkgA9)
        Me.Controls.Add(Me.CmdPkgA8)
        Me.Controls.Add(Me.CmdPkgA7)
        Me.Controls.Add(Me.CmdPkgA6)
        Me.Controls.Add(Me.CmdPkgA5)
        Me.Controls.Add(Me.CmdPkgA4)
        Me.Controls.Add(Me.CmdPkgA3)
        Me.Controls.Add(Me.CmdPkgA2)
        Me.Controls.Add(Me.CmdPkgA1)
        Me.Controls.Add(Me.CmdPkgA0)
        Me.Controls.Add(Me.CmdAllA15)
        Me.Controls.Add(Me.CmdAllA14)
        Me.Controls.Add(Me.CmdAllA13)
        Me.Controls.Add(Me.CmdAllA12)
        Me.Controls.Add(Me.CmdAllA11)
        Me.Controls.Add(Me.CmdAllA10)
        Me.Controls.Add(Me.CmdAllA9)
        Me.Controls.Add(Me.CmdAllA8)
        Me.Controls.Add(Me.CmdAllA7)
        Me.Controls.Add(Me.CmdAllA6)
        Me.Controls.Add(Me.CmdAllA5)
        Me.Controls.Add(Me.CmdAllA4)
        Me.Controls.Add(Me.CmdAllA3)
        Me.Controls.Add(Me.CmdAllA2)
        Me.Controls.Add(Me.CmdAllA1)
        Me.Controls.Add(Me.CmdAllA0)
        Me.Controls.Add(Me.CmdCntyA15)
        Me.Controls.Add(Me.CmdCntyA14)
        Me.Controls.Add(Me.CmdCntyA13)
        Me.Controls.Add(Me.CmdCntyA11)
        Me.Controls.Add(Me.CmdCntyA10)
        Me.Controls.Add(Me.CmdCntyA9)
        Me.Controls.Add(Me.CmdCntyA8)
        Me.Controls.Add(Me.CmdCntyA7)
        Me.Controls.Add(Me.CmdCntyA6)
        Me.Controls.Add(Me.CmdCntyA5)
        Me.Controls.Add(Me.CmdCntyA4)
        Me.Controls.Add(Me.CmdCntyA3)
        Me.Controls.Add(Me.CmdCntyA2)
        Me.Controls.Add(Me.CmdCntyA1)
        Me.Controls.Add(Me.CmdCntyA0)
        Me.Controls.Add(Me.CmdCstmA15)
        Me.Controls.Add(Me.CmdCstmA14)
        Me.Controls.Add(Me.CmdCstmA13)
        Me.Controls.Add(Me.CmdCstmA12)
        Me.Controls.Add(Me.CmdCstmA11)
        Me.Controls.Add(Me.CmdCstmA10)
        Me.Controls.Add(Me.CmdCstmA9)
        Me.Controls.Add(Me.CmdCstmA8)
        Me.Controls.Add(Me.CmdCstmA7)
        Me.Controls.Add(Me.CmdCstmA6)
        Me.Controls.Add(Me.CmdCstmA5)
        Me.Controls.Add(Me.CmdCstmA4)
        Me.Controls.Add(Me.CmdCstmA3)
        Me.Controls.Add(Me.CmdCstmA2)
        Me.Controls.Add(Me.CmdCstmA1)
        Me.Controls.Add(Me.CmdCstmA0)
        Me.Controls.Add(Me.CmdOdrA15)
        Me.Controls.Add(Me.CmdOdrA14)
        Me.Controls.Add(Me.CmdOdrA13)
        Me.Controls.Add(Me.CmdOdrA12)
        Me.Controls.Add(Me.CmdOdrA11)
        Me.Controls.Add(Me.CmdOdrA10)
        Me.Controls.Add(Me.CmdOdrA9)
        Me.Controls.Add(Me.CmdOdrA8)
        Me.Controls.Add(Me.CmdOdrA7)
        Me.Controls.Add(Me.CmdOdrA6)
        Me.Controls.Add(Me.CmdOdrA5)
        Me.Controls.Add(Me.CmdOdrA4)
        Me.Controls.Add(Me.CmdOdrA3)
        Me.Controls.Add(Me.CmdOdrA2)
        Me.Controls.Add(Me.CmdOdrA1)
        Me.Controls.Add(Me.CmdOdrA0)
        Me.Controls.Add(Me.CmdFaA15)
        Me.Controls.Add(Me.CmdFaA14)
        Me.Controls.Add(Me.CmdFaA13)
        Me.Controls.Add(Me.CmdFaA12)
        Me.Controls.Add(Me.CmdFaA11)
        Me.Controls.Add(Me.CmdFaA10)
        Me.Controls.Add(Me.CmdFaA9)
        Me.Controls.Add(Me.CmdFaA8)
        Me.Controls.Add(Me.CmdFaA7)
        Me.Controls.Add(Me.CmdFaA6)
        Me.Controls.Add(Me.CmdFaA5)
        Me.Controls.Add(Me.CmdFaA4)
        Me.Controls.Add(Me.CmdFaA3)
        Me.Controls.Add(Me.CmdFaA2)
        Me.Controls.Add(Me.CmdFaA1)
        Me.Controls.Add(Me.CmdFaA0)
        Me.Controls.Add(Me.CmdPiA15)
        Me.Controls.Add(Me.CmdPiA14)
        Me.Controls.Add(Me.CmdPiA13)
        Me.Controls.Add(Me.CmdPiA12)
        Me.Controls.Add(Me.CmdPiA11)
        Me.Controls.Add(Me.CMdPiA10)
        Me.Controls.Add(Me.CmdPiA9)
        Me.Controls.Add(Me.CmdPiA8)
        Me.Controls.Add(Me.CmdPiA7)
        Me.Controls.Add(Me.CmdPiA6)
        Me.Controls.Add(Me.CmdPiA5)
        Me.Controls.Add(Me.CmdPiA4)
        Me.Controls.Add(Me.CmdPiA3)
        Me.Controls.Add(Me.CmdPiA2)
        Me.Controls.Add(Me.CmdPiA1)
        Me.Controls.Add(Me.CmdPiA0)
        Me.Controls.Add(Me.CmdQtA15)
        Me.Controls.Add(Me.CmdQtA14)
        Me.Controls.Add(Me.CmdQtA13)
        Me.Controls.Add(Me.CmdQtA12)
        Me.Controls.Add(Me.CmdQtA11)
        Me.Controls.Add(Me.CmdQtA10)
        Me.Controls.Add(Me.CmdQtA9)
        Me.Controls.Add(Me.CmdQtA8)
        Me.Controls.Add(Me.CmdQtA7)
        Me.Controls.Add(Me.CmdQtA6)
        Me.Controls.Add(Me.CmdQtA5)
        Me.Controls.Add(Me.CmdQtA4)
        Me.Controls.Add(Me.CmdQtA3)
        Me.Controls.Add(Me.CmdQtA2)
        Me.Controls.Add(Me.CmdQtA1)
        Me.Controls.Add(Me.CmdQtA0)
        Me.Controls.Add(Me.CmdExit)
        Me.Controls.Add(Me.CmdMtnStm)
        Me.Controls.Add(Me.CmdStat)
        Me.Controls.Add(Me.CmdStk)
        Me.Controls.Add(Me.CmdPay)
        Me.Controls.Add(Me.CmdPkg2)
        Me.Controls.Add(Me.CmdPkg)
        Me.Controls.Add(Me.CmdAllData)
        Me.Controls.Add(Me.CmdCntyStm)
        Me.Controls.Add(Me.CmdCstmStm)
        Me.Controls.Add(Me.CmdOdrStm)
        Me.Controls.Add(Me.CmdFaStm)
        Me.Controls.Add(Me.CmdPiStm)
        Me.Controls.Add(Me.CmdQtStm)
        Me.Font = New System.Drawing.Font("細明體", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Name = "EXPALL"
        Me.Text = "EXPALL"
        Me.FramDpt.ResumeLayout(False)
        Me.FramDpt.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
