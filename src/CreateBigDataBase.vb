Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    '注意: 以下為 Windows 窗體設計工具所需的程序
    '可以使用 Windows 窗體設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Me.Label134.TabIndex = 16161
        Me.Label134.Text = "Label1"
        Me.Label134.Visible = False
        Me.Label127.AutoSize = True
        Me.Label127.Location = New System.Drawing.Point(559, 559)
        Me.Label127.Margin = New System.Windows.Forms.Padding(0)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(37, 12)
        Me.Label127.TabIndex = 16154
        Me.Label127.Text = "Label1"
        Me.Label127.Visible = False
        Me.Label126.AutoSize = True
        Me.Label126.Location = New System.Drawing.Point(551, 551)
        Me.Label126.Margin = New System.Windows.Forms.Padding(0)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(37, 12)
        Me.Label126.TabIndex = 16153
        Me.Label126.Text = "Label1"
        Me.Label126.Visible = False
        Me.Label125.AutoSize = True
        Me.Label125.Location = New System.Drawing.Point(543, 543)
        Me.Label125.Margin = New System.Windows.Forms.Padding(0)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(37, 12)
        Me.Label125.TabIndex = 16152
        Me.Label125.Text = "Label1"
        Me.Label125.Visible = False
        Me.Label124.AutoSize = True
        Me.Label124.Location = New System.Drawing.Point(535, 535)
        Me.Label124.Margin = New System.Windows.Forms.Padding(0)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(37, 12)
        Me.Label124.TabIndex = 16151
        Me.Label124.Text = "Label1"
        Me.Label124.Visible = False
        Me.Label123.AutoSize = True
        Me.Label123.Location = New System.Drawing.Point(527, 527)
        Me.Label123.Margin = New System.Windows.Forms.Padding(0)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(37, 12)
        Me.Label123.TabIndex = 16150
        Me.Label123.Text = "Label1"
        Me.Label123.Visible = False
        Me.Label122.AutoSize = True
        Me.Label122.Location = New System.Drawing.Point(519, 519)
        Me.Label122.Margin = New System.Windows.Forms.Padding(0)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(37, 12)
        Me.Label122.TabIndex = 16149
        Me.Label122.Text = "Label1"
        Me.Label122.Visible = False
        Me.Label121.AutoSize = True
        Me.Label121.Location = New System.Drawing.Point(511, 511)
        Me.Label121.Margin = New System.Windows.Forms.Padding(0)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(37, 12)
        Me.Label121.TabIndex = 16148
        Me.Label121.Text = "Label1"
        Me.Label121.Visible = False
        Me.Label120.AutoSize = True
        Me.Label120.Location = New System.Drawing.Point(503, 503)
        Me.Label120.Margin = New System.Windows.Forms.Padding(0)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(37, 12)
        Me.Label120.TabIndex = 16147
        Me.Label120.Text = "Label1"
        Me.Label120.Visible = False
        Me.Label119.AutoSize = True
        Me.Label119.Location = New System.Drawing.Point(495, 495)
        Me.Label119.Margin = New System.Windows.Forms.Padding(0)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(37, 12)
        Me.Label119.TabIndex = 16146
        Me.Label119.Text = "Label1"
        Me.Label119.Visible = False
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(487, 487)
        Me.Label118.Margin = New System.Windows.Forms.Padding(0)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(37, 12)
        Me.Label118.TabIndex = 16145
        Me.Label118.Text = "Label1"
        Me.Label118.Visible = False
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(479, 479)
        Me.Label117.Margin = New System.Windows.Forms.Padding(0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(37, 12)
        Me.Label117.TabIndex = 16144
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(463, 463)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(37, 12)
        Me.Label115.TabIndex = 16142
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(455, 455)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(37, 12)
        Me.Label114.TabIndex = 16141
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(471, 471)
        Me.Label116.Margin = New System.Windows.Forms.Padding(0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(37, 12)
        Me.Label116.TabIndex = 16143
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(439, 439)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(37, 12)
        Me.Label112.TabIndex = 16139
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(431, 431)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(37, 12)
        Me.Label111.TabIndex = 16138
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(423, 423)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(37, 12)
        Me.Label110.TabIndex = 16137
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(415, 415)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 12)
        Me.Label19.TabIndex = 16136
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 679)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(764, 22)
        Me.StatusStrip1.TabIndex = 16548
        Me.StatusStrip1.Text = "StatusStrip1"
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(131, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.PanelBar.Controls.Add(Me.LabelBar)
        Me.PanelBar.Controls.Add(Me.ProgressBar1)
        Me.PanelBar.Location = New System.Drawing.Point(171, 287)
        Me.PanelBar.Name = "PanelBar"
        Me.PanelBar.Size = New System.Drawing.Size(71, 66)
        Me.PanelBar.TabIndex = 16549
        Me.LabelBar.AutoSize = True
        Me.LabelBar.Location = New System.Drawing.Point(10, 35)
        Me.LabelBar.Name = "LabelBar"
        Me.LabelBar.Size = New System.Drawing.Size(48, 12)
        Me.LabelBar.TabIndex = 1
        Me.LabelBar.Text = "LabelBar"
        Me.ProgressBar1.Location = New System.Drawing.Point(9, 15)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(56, 9)
        Me.ProgressBar1.TabIndex = 0
        Me.PanelBar2.Controls.Add(Me.LabelBar2)
        Me.PanelBar2.Controls.Add(Me.ProgressBar2)
        Me.PanelBar2.Location = New System.Drawing.Point(151, 205)
        Me.PanelBar2.Name = "PanelBar2"
        Me.PanelBar2.Size = New System.Drawing.Size(71, 66)
        Me.PanelBar2.TabIndex = 16550
        Me.LabelBar2.AutoSize = True
        Me.LabelBar2.Location = New System.Drawing.Point(10, 35)
        Me.LabelBar2.Name = "LabelBar2"
        Me.LabelBar2.Size = New System.Drawing.Size(54, 12)
        Me.LabelBar2.TabIndex = 1
        Me.LabelBar2.Text = "LabelBar2"
        Me.ProgressBar2.Location = New System.Drawing.Point(9, 15)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(56, 9)
        Me.ProgressBar2.TabIndex = 0
        Me.PicShow15.Image = Global.PELNEREX.My.Resources.Resources._16361_60100
        Me.PicShow15.Location = New System.Drawing.Point(363, 466)
        Me.PicShow15.Name = "PicShow15"
        Me.PicShow15.Size = New System.Drawing.Size(30, 22)
        Me.PicShow15.TabIndex = 16565
        Me.PicShow15.TabStop = False
        Me.PicShow15.Visible = False
        Me.PicShow14.Image = Global.PELNEREX.My.Resources.Resources._30610_15G01
        Me.PicShow14.Location = New System.Drawing.Point(360, 437)
        Me.PicShow14.Name = "PicShow14"
        Me.PicShow14.Size = New System.Drawing.Size(29, 21)
        Me.PicShow14.TabIndex = 16564
        Me.PicShow14.TabStop = False
        Me.PicShow14.Visible = False
        Me.PicShow13.Image = Global.PELNEREX.My.Resources.Resources._1037D60N_28R
        Me.PicShow13.Location = New System.Drawing.Point(357, 409)
        Me.PicShow13.Name = "PicShow13"
        Me.PicShow13.Size = New System.Drawing.Size(28, 23)
        Me.PicShow13.TabIndex = 16563
        Me.PicShow13.TabStop = False
        Me.PicShow13.Visible = False
        Me.PicShow12.Image = Global.PELNEREX.My.Resources.Resources._1037D60N_24R
        Me.PicShow12.Location = New System.Drawing.Point(325, 480)
        Me.PicShow12.Name = "PicShow12"
        Me.PicShow12.Size = New System.Drawing.Size(34, 23)
        Me.PicShow12.TabIndex = 16562
        Me.PicShow12.TabStop = False
        Me.PicShow12.Visible = False
        Me.PicShow11.Image = Global.PELNEREX.My.Resources.Resources._0406_10OR
        Me.PicShow11.Location = New System.Drawing.Point(323, 455)
        Me.PicShow11.Name = "PicShow11"
        Me.PicShow11.Size = New System.Drawing.Size(33, 19)
        Me.PicShow11.TabIndex = 16561
        Me.PicShow11.TabStop = False
        Me.PicShow11.Visible = False
        Me.PicShow10.Image = Global.PELNEREX.My.Resources.Resources._0406_10NG
        Me.PicShow10.Location = New System.Drawing.Point(321, 427)
        Me.PicShow10.Name = "PicShow10"
        Me.PicShow10.Size = New System.Drawing.Size(30, 20)
        Me.PicShow10.TabIndex = 16560
        Me.PicShow10.TabStop = False
        Me.PicShow10.Visible = False
        Me.PicShow9.Image = Global.PELNEREX.My.Resources.Resources._099510S
        Me.PicShow9.Location = New System.Drawing.Point(321, 401)
        Me.PicShow9.Name = "PicShow9"
        Me.PicShow9.Size = New System.Drawing.Size(28, 20)
        Me.PicShow9.TabIndex = 16559
        Me.PicShow9.TabStop = False
        Me.PicShow9.Visible = False
        Me.PicShow8.Image = Global.PELNEREX.My.Resources.Resources._099510B
        Me.PicShow8.Location = New System.Drawing.Point(321, 369)
        Me.PicShow8.Name = "PicShow8"
        Me.PicShow8.Size = New System.Drawing.Size(27, 27)
        Me.PicShow8.TabIndex = 16558
        Me.PicShow8.TabStop = False
        Me.PicShow8.Visible = False
        Me.PicShow7.Image = Global.PELNEREX.My.Resources.Resources._220901AC
        Me.PicShow7.Location = New System.Drawing.Point(281, 493)
        Me.PicShow7.Name = "PicShow7"
        Me.PicShow7.Size = New System.Drawing.Size(37, 20)
        Me.PicShow7.TabIndex = 16557
        Me.PicShow7.TabStop = False
        Me.PicShow7.Visible = False
        Me.PicShow6.Image = Global.PELNEREX.My.Resources.Resources._999257PN
        Me.PicShow6.Location = New System.Drawing.Point(282, 468)
        Me.PicShow6.Name = "PicShow6"
        Me.PicShow6.Size = New System.Drawing.Size(35, 23)
        Me.PicShow6.TabIndex = 16556
        Me.PicShow6.TabStop = False
        Me.PicShow6.Visible = False
        Me.PicShow5.Image = Global.PELNEREX.My.Resources.Resources._999257GY
        Me.PicShow5.Location = New System.Drawing.Point(282, 443)
        Me.PicShow5.Name = "PicShow5"
        Me.PicShow5.Size = New System.Drawing.Size(33, 22)
        Me.PicShow5.TabIndex = 16555
        Me.PicShow5.TabStop = False
        Me.PicShow5.Visible = False
        Me.PicShow4.Image = Global.PELNEREX.My.Resources.Resources._07_0331_UV1_0101
        Me.PicShow4.Location = New System.Drawing.Point(281, 418)
        Me.PicShow4.Name = "PicShow4"
        Me.PicShow4.Size = New System.Drawing.Size(31, 21)
        Me.PicShow4.TabIndex = 16554
        Me.PicShow4.TabStop = False
        Me.PicShow4.Visible = False
        Me.PicShow3.Image = Global.PELNEREX.My.Resources.Resources._07_0331_MC1_SF
        Me.PicShow3.Location = New System.Drawing.Point(282, 392)
        Me.PicShow3.Name = "PicShow3"
        Me.PicShow3.Size = New System.Drawing.Size(29, 21)
        Me.PicShow3.TabIndex = 16553
        Me.PicShow3.TabStop = False
        Me.PicShow3.Visible = False
        Me.PicShow2.Image = Global.PELNEREX.My.Resources.Resources._07_0331_MC1_QF
        Me.PicShow2.Location = New System.Drawing.Point(281, 365)
        Me.PicShow2.Name = "PicShow2"
        Me.PicShow2.Size = New System.Drawing.Size(30, 22)
        Me.PicShow2.TabIndex = 16552
        Me.PicShow2.TabStop = False
        Me.PicShow2.Visible = False
        Me.PicShow1.Image = Global.PELNEREX.My.Resources.Resources._07_0331_G1_0101
        Me.PicShow1.Location = New System.Drawing.Point(263, 337)
        Me.PicShow1.Name = "PicShow1"
        Me.PicShow1.Size = New System.Drawing.Size(28, 26)
        Me.PicShow1.TabIndex = 16551
        Me.PicShow1.TabStop = False
        Me.PicShow1.Visible = False
        Me.Pic1.Location = New System.Drawing.Point(5, 138)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 16413
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        Me.PicItem.Location = New System.Drawing.Point(56, 141)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(45, 43)
        Me.PicItem.TabIndex = 16077
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        Me.PicOrderA.Image = Global.PELNEREX.My.Resources.Resources.ordersign

        Me.PicOrderA.Location = New System.Drawing.Point(424, 509)
        Me.PicOrderA.Name = "PicOrderA"
        Me.PicOrderA.Size = New System.Drawing.Size(50, 49)
        Me.PicOrderA.TabIndex = 16897
        Me.PicOrderA.TabStop = False
        Me.PicOrderA.Visible = False
        Me.PicSignA.Image = Global.PELNEREX.My.Resources.Resources.PIQTSIGN
        Me.PicSignA.Location = New System.Drawing.Point(331, 514)
        Me.PicSignA.Name = "PicSignA"
        Me.PicSignA.Size = New System.Drawing.Size(52, 40)
        Me.PicSignA.TabIndex = 16896
        Me.PicSignA.TabStop = False
        Me.PicSignA.Visible = False
        Me.PicLogoA.Image = Global.PELNEREX.My.Resources.Resources.CompanyLogo
        Me.PicLogoA.Location = New System.Drawing.Point(384, 515)
        Me.PicLogoA.Name = "PicLogoA"
        Me.PicLogoA.Size = New System.Drawing.Size(37, 42)
        Me.PicLogoA.TabIndex = 16895
        Me.PicLogoA.TabStop = False
        Me.PicLogoA.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(764, 701)
        Me.Controls.Add(Me.PicOrderA)
        Me.Controls.Add(Me.PicSignA)
        Me.Controls.Add(Me.PicLogoA)
        Me.Controls.Add(Me.PicShow15)
        Me.Controls.Add(Me.PicShow14)
        Me.Controls.Add(Me.PicShow13)
        Me.Controls.Add(Me.PicShow12)
        Me.Controls.Add(Me.PicShow11)
        Me.Controls.Add(Me.PicShow10)
        Me.Controls.Add(Me.PicShow9)
        Me.Controls.Add(Me.PicShow8)
        Me.Controls.Add(Me.PicShow7)
        Me.Controls.Add(Me.PicShow6)
        Me.Controls.Add(Me.PicShow5)
        Me.Controls.Add(Me.PicShow4)
        Me.Controls.Add(Me.PicShow3)
        Me.Controls.Add(Me.PicShow2)
        Me.Controls.Add(Me.PicShow1)
        Me.Controls.Add(Me.PanelBar2)
        Me.Controls.Add(Me.PanelBar)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Text8106)
        Me.Controls.Add(Me.Text625)
        Me.Controls.Add(Me.Text624)
        Me.Controls.Add(Me.Text623)
        Me.Controls.Add(Me.Text622)
        Me.Controls.Add(Me.Text621)
        Me.Controls.Add(Me.Text8105)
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
        Me.Controls.Add(Me.FramKind)
        Me.Controls.Add(Me.TxtNbr5)
        Me.Controls.Add(Me.TxtNbr4)
        Me.Controls.Add(Me.TextB611)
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
        Me.Controls.Add(Me.Label221)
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
        Me.Controls.Add(Me.Text841)
        Me.Controls.Add(Me.Text840)
        Me.Controls.Add(Me.Text839)
        Me.Controls.Add(Me.Text838)
        Me.Controls.Add(Me.Text837)
        Me.Controls.Add(Me.Text833)
        Me.Controls.Add(Me.Text836)
        Me.Controls.Add(Me.Text835)
        Me.Controls.Add(Me.Text834)
        Me.Controls.Add(Me.Text832)
        Me.Controls.Add(Me.Text831)
        Me.Controls.Add(Me.Text830)
        Me.Controls.Add(Me.Text829)
        Me.Controls.Add(Me.Text828)
        Me.Controls.Add(Me.Text827)
        Me.Controls.Add(Me.Text826)
        Me.Controls.Add(Me.Text825)
        Me.Controls.Add(Me.Text824)
        Me.Controls.Add(Me.Text823)
        Me.Controls.Add(Me.Text822)
        Me.Controls.Add(Me.CmdSameNo1)
        Me.Controls.Add(Me.CmdSameNo0)
        Me.Controls.Add(Me.FramDes)
        Me.Controls.Add(Me.Cmd23)
        Me.Controls.Add(Me.Cmd22)
        Me.Controls.Add(Me.Cmd21)
        Me.Controls.Add(Me.Cmd20)

    End Sub

End Class
