Partial Class DataTransfer
    Inherits System.Windows.Forms.Form

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Label154.Location = New System.Drawing.Point(63, -94)
        Label154.Margin = New System.Windows.Forms.Padding(0)
        Label154.Name = "Label154"
        Label154.Size = New System.Drawing.Size(37, 12)
        Label154.TabIndex = 16367
        Label154.Text = "Label1"
        Label154.Visible = False
        '
        'Label153
        '
        Label153.AutoSize = True
        Label153.Location = New System.Drawing.Point(55, -102)
        Label153.Margin = New System.Windows.Forms.Padding(0)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(37, 12)
        Label153.TabIndex = 16366
        Label153.Text = "Label1"
        Label153.Visible = False
        '
        'Label152
        '
        Label152.AutoSize = True
        Label152.Location = New System.Drawing.Point(47, -110)
        Label152.Margin = New System.Windows.Forms.Padding(0)
        Label152.Name = "Label152"
        Label152.Size = New System.Drawing.Size(37, 12)
        Label152.TabIndex = 16365
        Label152.Text = "Label1"
        Label152.Visible = False
        '
        'Label151
        '
        Label151.AutoSize = True
        Label151.Location = New System.Drawing.Point(39, -118)
        Label151.Margin = New System.Windows.Forms.Padding(0)
        Label151.Name = "Label151"
        Label151.Size = New System.Drawing.Size(37, 12)
        Label151.TabIndex = 16364
        Label151.Text = "Label1"
        Label151.Visible = False
        '
        'Label149
        '
        Label149.AutoSize = True
        Label149.Location = New System.Drawing.Point(23, -134)
        Label149.Margin = New System.Windows.Forms.Padding(0)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(37, 12)
        Label149.TabIndex = 16362
        Label149.Text = "Label1"
        Label149.Visible = False
        '
        'Label148
        '
        Label148.AutoSize = True
        Label148.Location = New System.Drawing.Point(15, -142)
        Label148.Margin = New System.Windows.Forms.Padding(0)
        Label148.Name = "Label148"
        Label148.Size = New System.Drawing.Size(37, 12)
        Label148.TabIndex = 16361
        Label148.Text = "Label1"
        Label148.Visible = False
        '
        'Label147
        '
        Label147.AutoSize = True
        Label147.Location = New System.Drawing.Point(7, -150)
        Label147.Margin = New System.Windows.Forms.Padding(0)
        Label147.Name = "Label147"
        Label147.Size = New System.Drawing.Size(37, 12)
        Label147.TabIndex = 16360
        Label147.Text = "Label1"
        Label147.Visible = False
        '
        'Label146
        '
        Label146.AutoSize = True
        Label146.Location = New System.Drawing.Point(729, 570)
        Label146.Margin = New System.Windows.Forms.Padding(0)
        Label146.Name = "Label146"
        Label146.Size = New System.Drawing.Size(37, 12)
        Label146.TabIndex = 16359
        Label146.Text = "Label1"
        Label146.Visible = False
        '
        'Label150
        '
        Label150.AutoSize = True
        Label150.Location = New System.Drawing.Point(31, -126)
        Label150.Margin = New System.Windows.Forms.Padding(0)
        Label150.Name = "Label150"
        Label150.Size = New System.Drawing.Size(37, 12)
        Label150.TabIndex = 16363
        Label150.Text = "Label1"
        Label150.Visible = False
        '
        'Label145
        '
        Label145.AutoSize = True
        Label145.Location = New System.Drawing.Point(721, 562)
        Label145.Margin = New System.Windows.Forms.Padding(0)
        Label145.Name = "Label145"
        Label145.Size = New System.Drawing.Size(37, 12)
        Label145.TabIndex = 16358
        Label145.Text = "Label1"
        Label145.Visible = False
        '
        'Label144
        '
        Label144.AutoSize = True
        Label144.Location = New System.Drawing.Point(713, 554)
        Label144.Margin = New System.Windows.Forms.Padding(0)
        Label144.Name = "Label144"
        Label144.Size = New System.Drawing.Size(37, 12)
        Label144.TabIndex = 16357
        Label144.Text = "Label1"
        Label144.Visible = False
        '
        'Label143
        '
        Label143.AutoSize = True
        Label143.Location = New System.Drawing.Point(705, 546)
        Label143.Margin = New System.Windows.Forms.Padding(0)
        Label143.Name = "Label143"
        Label143.Size = New System.Drawing.Size(37, 12)
        Label143.TabIndex = 16356
        Label143.Text = "Label1"
        Label143.Visible = False
        '
        'Label142
        '
        Label142.AutoSize = True
        Label142.Location = New System.Drawing.Point(697, 538)
        Label142.Margin = New System.Windows.Forms.Padding(0)
        Label142.Name = "Label142"
        Label142.Size = New System.Drawing.Size(37, 12)
        Label142.TabIndex = 16355
        Label142.Text = "Label1"
        Label142.Visible = False
        '
        'Label141
        '
        Label141.AutoSize = True
        Label141.Location = New System.Drawing.Point(689, 530)
        Label141.Margin = New System.Windows.Forms.Padding(0)
        Label141.Name = "Label141"
        Label141.Size = New System.Drawing.Size(37, 12)
        Label141.TabIndex = 16354
        Label141.Text = "Label1"
        Label141.Visible = False
        '
        'Label140
        '
        Label140.AutoSize = True
        Label140.Location = New System.Drawing.Point(681, 522)
        Label140.Margin = New System.Windows.Forms.Padding(0)
        Label140.Name = "Label140"
        Label140.Size = New System.Drawing.Size(37, 12)
        Label140.TabIndex = 16353
        Label140.Text = "Label1"
        Label140.Visible = False
        '
        'Label139
        '
        Label139.AutoSize = True
        Label139.Location = New System.Drawing.Point(673, 514)
        Label139.Margin = New System.Windows.Forms.Padding(0)
        Label139.Name = "Label139"
        Label139.Size = New System.Drawing.Size(37, 12)
        Label139.TabIndex = 16352
        Label139.Text = "Label1"
        Label139.Visible = False
        '
        'Label138
        '
        Label138.AutoSize = True
        Label138.Location = New System.Drawing.Point(665, 506)
        Label138.Margin = New System.Windows.Forms.Padding(0)
        Label138.Name = "Label138"
        Label138.Size = New System.Drawing.Size(37, 12)
        Label138.TabIndex = 16351
        Label138.Text = "Label1"
        Label138.Visible = False
        '
        'Label137
        '
        Label137.AutoSize = True
        Label137.Location = New System.Drawing.Point(657, 498)
        Label137.Margin = New System.Windows.Forms.Padding(0)
        Label137.Name = "Label137"
        Label137.Size = New System.Drawing.Size(37, 12)
        Label137.TabIndex = 16350
        Label137.Text = "Label1"
        Label137.Visible = False
        '
        'Label136
        '
        Label136.AutoSize = True
        Label136.Location = New System.Drawing.Point(649, 490)
        Label136.Margin = New System.Windows.Forms.Padding(0)
        Label136.Name = "Label136"
        Label136.Size = New System.Drawing.Size(37, 12)
        Label136.TabIndex = 16349
        Label136.Text = "Label1"
        Label136.Visible = False
        '
        'Label135
        '
        Label135.AutoSize = True
        Label135.Location = New System.Drawing.Point(641, 482)
        Label135.Margin = New System.Windows.Forms.Padding(0)
        Label135.Name = "Label135"
        Label135.Size = New System.Drawing.Size(37, 12)
        Label135.TabIndex = 16348
        Label135.Text = "Label1"
        Label135.Visible = False
        '
        'Label133
        '
        Label133.AutoSize = True
        Label133.Location = New System.Drawing.Point(625, 466)
        Label133.Margin = New System.Windows.Forms.Padding(0)
        Label133.Name = "Label133"
        Label133.Size = New System.Drawing.Size(37, 12)
        Label133.TabIndex = 16346
        Label133.Text = "Label1"
        Label133.Visible = False
        '
        'Label131
        '
        Label131.AutoSize = True
        Label131.Location = New System.Drawing.Point(609, 450)
        Label131.Margin = New System.Windows.Forms.Padding(0)
        Label131.Name = "Label131"
        Label131.Size = New System.Drawing.Size(37, 12)
        Label131.TabIndex = 16344
        Label131.Text = "Label1"
        Label131.Visible = False
        '
        'Label132
        '
        Label132.AutoSize = True
        Label132.Location = New System.Drawing.Point(617, 458)
        Label132.Margin = New System.Windows.Forms.Padding(0)
        Label132.Name = "Label132"
        Label132.Size = New System.Drawing.Size(37, 12)
        Label132.TabIndex = 16345
        Label132.Text = "Label1"
        Label132.Visible = False
        '
        'Label130
        '
        Label130.AutoSize = True
        Label130.Location = New System.Drawing.Point(601, 442)
        Label130.Margin = New System.Windows.Forms.Padding(0)
        Label130.Name = "Label130"
        Label130.Size = New System.Drawing.Size(37, 12)
        Label130.TabIndex = 16343
        Label130.Text = "Label1"
        Label130.Visible = False
        '
        'Label129
        '
        Label129.AutoSize = True
        Label129.Location = New System.Drawing.Point(593, 434)
        Label129.Margin = New System.Windows.Forms.Padding(0)
        Label129.Name = "Label129"
        Label129.Size = New System.Drawing.Size(37, 12)
        Label129.TabIndex = 16342
        Label129.Text = "Label1"
        Label129.Visible = False
        '
        'Label128
        '
        Label128.AutoSize = True
        Label128.Location = New System.Drawing.Point(585, 426)
        Label128.Margin = New System.Windows.Forms.Padding(0)
        Label128.Name = "Label128"
        Label128.Size = New System.Drawing.Size(37, 12)
        Label128.TabIndex = 16341
        Label128.Text = "Label1"
        Label128.Visible = False
        '
        'Label134
        '
        Label134.AutoSize = True
        Label134.Location = New System.Drawing.Point(633, 474)
        Label134.Margin = New System.Windows.Forms.Padding(0)
        Label134.Name = "Label134"
        Label134.Size = New System.Drawing.Size(37, 12)
        Label134.TabIndex = 16347
        Label134.Text = "Label1"
        Label134.Visible = False
        '
        'Label127
        '
        Label127.AutoSize = True
        Label127.Location = New System.Drawing.Point(577, 418)
        Label127.Margin = New System.Windows.Forms.Padding(0)
        Label127.Name = "Label127"
        Label127.Size = New System.Drawing.Size(37, 12)
        Label127.TabIndex = 16340
        Label127.Text = "Label1"
        Label127.Visible = False
        '
        'Label126
        '
        Label126.AutoSize = True
        Label126.Location = New System.Drawing.Point(569, 410)
        Label126.Margin = New System.Windows.Forms.Padding(0)
        Label126.Name = "Label126"
        Label126.Size = New System.Drawing.Size(37, 12)
        Label126.TabIndex = 16339
        Label126.Text = "Label1"
        Label126.Visible = False
        '
        'Label125
        '
        Label125.AutoSize = True
        Label125.Location = New System.Drawing.Point(561, 402)
        Label125.Margin = New System.Windows.Forms.Padding(0)
        Label125.Name = "Label125"
        Label125.Size = New System.Drawing.Size(37, 12)
        Label125.TabIndex = 16338
        Label125.Text = "Label1"
        Label125.Visible = False
        '
        'Label124
        '
        Label124.AutoSize = True
        Label124.Location = New System.Drawing.Point(553, 394)
        Label124.Margin = New System.Windows.Forms.Padding(0)
        Label124.Name = "Label124"
        Label124.Size = New System.Drawing.Size(37, 12)
        Label124.TabIndex = 16337
        Label124.Text = "Label1"
        Label124.Visible = False
        '
        'Label123
        '
        Label123.AutoSize = True
        Label123.Location = New System.Drawing.Point(545, 386)
        Label123.Margin = New System.Windows.Forms.Padding(0)
        Label123.Name = "Label123"
        Label123.Size = New System.Drawing.Size(37, 12)
        Label123.TabIndex = 16336
        Label123.Text = "Label1"
        Label123.Visible = False
        '
        'Label122
        '
        Label122.AutoSize = True
        Label122.Location = New System.Drawing.Point(537, 378)
        Label122.Margin = New System.Windows.Forms.Padding(0)
        Label122.Name = "Label122"
        Label122.Size = New System.Drawing.Size(37, 12)
        Label122.TabIndex = 16335
        Label122.Text = "Label1"
        Label122.Visible = False
        '
        'Label121
        '
        Label121.AutoSize = True
        Label121.Location = New System.Drawing.Point(529, 370)
        Label121.Margin = New System.Windows.Forms.Padding(0)
        Label121.Name = "Label121"
        Label121.Size = New System.Drawing.Size(37, 12)
        Label121.TabIndex = 16334
        Label121.Text = "Label1"
        Label121.Visible = False
        '
        'Label120
        '
        Label120.AutoSize = True
        Label120.Location = New System.Drawing.Point(521, 362)
        Label120.Margin = New System.Windows.Forms.Padding(0)
        Label120.Name = "Label120"
        Label120.Size = New System.Drawing.Size(37, 12)
        Label120.TabIndex = 16333
        Label120.Text = "Label1"
        Label120.Visible = False
        '
        'Label119
        '
        Label119.AutoSize = True
        Label119.Location = New System.Drawing.Point(513, 354)
        Label119.Margin = New System.Windows.Forms.Padding(0)
        Label119.Name = "Label119"
        Label119.Size = New System.Drawing.Size(37, 12)
        Label119.TabIndex = 16332
        Label119.Text = "Label1"
        Label119.Visible = False
        '
        'Label118
        '
        Label118.AutoSize = True
        Label118.Location = New System.Drawing.Point(505, 346)
        Label118.Margin = New System.Windows.Forms.Padding(0)
        Label118.Name = "Label118"
        Label118.Size = New System.Drawing.Size(37, 12)
        Label118.TabIndex = 16331
        Label118.Text = "Label1"
        Label118.Visible = False
        '
        'Label117
        '
        Label117.AutoSize = True
        Label117.Location = New System.Drawing.Point(497, 338)
        Label117.Margin = New System.Windows.Forms.Padding(0)
        Label117.Name = "Label117"
        Label117.Size = New System.Drawing.Size(37, 12)
        Label117.TabIndex = 16330
        Label117.Text = "Label1"
        Label117.Visible = False
        '
        'Label115
        '
        Label115.AutoSize = True
        Label115.Location = New System.Drawing.Point(481, 322)
        Label115.Margin = New System.Windows.Forms.Padding(0)
        Label115.Name = "Label115"
        Label115.Size = New System.Drawing.Size(37, 12)
        Label115.TabIndex = 16328
        Label115.Text = "Label1"
        Label115.Visible = False
        '
        'Label114
        '
        Label114.AutoSize = True
        Label114.Location = New System.Drawing.Point(473, 314)
        Label114.Margin = New System.Windows.Forms.Padding(0)
        Label114.Name = "Label114"
        Label114.Size = New System.Drawing.Size(37, 12)
        Label114.TabIndex = 16327
        Label114.Text = "Label1"
        Label114.Visible = False
        '
        'Label116
        '
        Label116.AutoSize = True
        Label116.Location = New System.Drawing.Point(489, 330)
        Label116.Margin = New System.Windows.Forms.Padding(0)
        Label116.Name = "Label116"
        Label116.Size = New System.Drawing.Size(37, 12)
        Label116.TabIndex = 16329
        Label116.Text = "Label1"
        Label116.Visible = False
        '
        'Label112
        '
        Label112.AutoSize = True
        Label112.Location = New System.Drawing.Point(457, 298)
        Label112.Margin = New System.Windows.Forms.Padding(0)
        Label112.Name = "Label112"
        Label112.Size = New System.Drawing.Size(37, 12)
        Label112.TabIndex = 16325
        Label112.Text = "Label1"
        Label112.Visible = False
        '
        'Label111
        '
        Label111.AutoSize = True
        Label111.Location = New System.Drawing.Point(449, 290)
        Label111.Margin = New System.Windows.Forms.Padding(0)
        Label111.Name = "Label111"
        Label111.Size = New System.Drawing.Size(37, 12)
        Label111.TabIndex = 16324
        Label111.Text = "Label1"
        Label111.Visible = False
        '
        'Label110
        '
        Label110.AutoSize = True
        Label110.Location = New System.Drawing.Point(441, 282)
        Label110.Margin = New System.Windows.Forms.Padding(0)
        Label110.Name = "Label110"
        Label110.Size = New System.Drawing.Size(37, 12)
        Label110.TabIndex = 16323
        Label110.Text = "Label1"
        Label110.Visible = False
        '
        'Label19
        '
        Label19.AutoSize = True
        Label19.Location = New System.Drawing.Point(433, 274)
        Label19.Margin = New System.Windows.Forms.Padding(0)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(37, 12)
        Label19.TabIndex = 16322
        Label19.Text = "Label1"
        Label19.Visible = False
        '
        'DataTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Combo1)
        Me.Controls.Add(Me.TextPiNo)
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
        Me.Controls.Add(Me.Text153)
        Me.Controls.Add(Me.Text152)
        Me.Controls.Add(Me.Text151)
        Me.Controls.Add(Me.Text155)
        Me.Controls.Add(Me.Text154)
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
        Me.Controls.Add(Me.Text50)
        Me.Controls.Add(Me.Text56)
        Me.Controls.Add(Me.Text55)
        Me.Controls.Add(Me.Text54)
        Me.Controls.Add(Me.Text53)
        Me.Controls.Add(Me.Text52)
        Me.Controls.Add(Me.Text51)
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
        Me.Controls.Add(Me.Text494)
        Me.Controls.Add(Me.Text495)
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
        Me.Controls.Add(Me.Label496)
        Me.Controls.Add(Me.Label495)
        Me.Controls.Add(Me.Label494)
        Me.Controls.Add(Me.Label493)
        Me.Controls.Add(Me.Label492)
        Me.Controls.Add(Me.Label491)
        Me.Controls.Add(Me.Label490)
        Me.Controls.Add(Me.Label489)
        Me.Controls.Add(Me.Label488)
        Me.Controls.Add(Me.Label487)
        Me.Controls.Add(Me.Label486)
        Me.Controls.Add(Me.Label485)
        Me.Controls.Add(Me.Label484)
        Me.Controls.Add(Me.Label483)
        Me.Controls.Add(Me.Label482)
        Me.Controls.Add(Me.Label481)
        Me.Controls.Add(Me.Label480)
        Me.Controls.Add(Me.Label479)
        Me.Controls.Add(Me.Label478)
        Me.Controls.Add(Me.CmdAray2)
        Me.Controls.Add(Me.CmdAray1)
        Me.Controls.Add(Me.CmdAray0)
        Me.Controls.Add(Me.CmdEsc)
        Me.Controls.Add(Me.FrameRmk)
        Me.Controls.Add(Me.Text8110)
        Me.Controls.Add(Me.Text8109)
        Me.Controls.Add(Me.Text8108)
        Me.Controls.Add(Me.Text8107)
        Me.Controls.Add(Me.Text106)
        Me.Controls.Add(Me.Text105)
        Me.Controls.Add(Me.Text8104)
        Me.Controls.Add(Me.Text8103)
        Me.Controls.Add(Me.Text8102)
        Me.Controls.Add(Me.Text8100)
        Me.Controls.Add(Me.Text899)
        Me.Controls.Add(Me.Text897)
        Me.Controls.Add(Me.Text896)
        Me.Controls.Add(Me.Text8101)
        Me.Controls.Add(Me.Text898)
        Me.Controls.Add(Me.Text895)
        Me.Controls.Add(Me.Text894)
        Me.Controls.Add(Me.Text893)
        Me.Controls.Add(Me.Text892)
        Me.Controls.Add(Me.Text891)
        Me.Controls.Add(Me.Text890)
        Me.Controls.Add(Me.Text889)
        Me.Controls.Add(Me.Text887)
        Me.Controls.Add(Me.Text886)
        Me.Controls.Add(Me.Text884)
        Me.Controls.Add(Me.Text885)
        Me.Controls.Add(Me.Text883)
        Me.Controls.Add(Me.Text888)
        Me.Controls.Add(Me.Text882)
        Me.Controls.Add(Me.Text881)
        Me.Controls.Add(Me.Text880)
        Me.Controls.Add(Me.Text879)
        Me.Controls.Add(Me.Text878)
        Me.Controls.Add(Me.Text877)
        Me.Controls.Add(Me.Text876)
        Me.Controls.Add(Me.Text875)
        Me.Controls.Add(Me.Text874)
        Me.Controls.Add(Me.Text873)
        Me.Controls.Add(Me.Text872)
        Me.Controls.Add(Me.Text871)
        Me.Controls.Add(Me.Text870)
        Me.Controls.Add(Me.Text869)
        Me.Controls.Add(Me.Text868)
        Me.Controls.Add(Me.Text867)
        Me.Controls.Add(Me.Text866)
        Me.Controls.Add(Me.Text865)
        Me.Controls.Add(Me.Text864)
        Me.Controls.Add(Me.Text863)
        Me.Controls.Add(Me.Text862)
        Me.Controls.Add(Me.Text861)
        Me.Controls.Add(Me.Text859)
        Me.Controls.Add(Me.Text860)
        Me.Controls.Add(Me.Text858)
        Me.Controls.Add(Me.Text857)
        Me.Controls.Add(Me.Text856)
        Me.Controls.Add(Me.Text855)
        Me.Controls.Add(Me.Text854)
        Me.Controls.Add(Me.Text853)
        Me.Controls.Add(Me.Text852)
        Me.Controls.Add(Me.Text851)
        Me.Controls.Add(Me.Text850)
        Me.Controls.Add(Me.Text849)
        Me.Controls.Add(Me.Text848)
        Me.Controls.Add(Me.Text847)
        Me.Controls.Add(Me.Text846)
        Me.Controls.Add(Me.Text845)
        Me.Controls.Add(Me.Text844)
        Me.Controls.Add(Me.Text843)
        Me.Controls.Add(Me.Text842)

    End Sub
End Class
