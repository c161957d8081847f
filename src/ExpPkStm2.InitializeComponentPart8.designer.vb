Partial Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Me.Label117.Margin = New System.Windows.Forms.Padding(0)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(41, 12)
        Me.Label117.TabIndex = 15278
        Me.Label117.Text = "Label1"
        Me.Label117.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(458, 463)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(41, 12)
        Me.Label115.TabIndex = 15276
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(450, 455)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(41, 12)
        Me.Label114.TabIndex = 15275
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(466, 471)
        Me.Label116.Margin = New System.Windows.Forms.Padding(0)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(41, 12)
        Me.Label116.TabIndex = 15277
        Me.Label116.Text = "Label1"
        Me.Label116.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(434, 439)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(41, 12)
        Me.Label112.TabIndex = 15273
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(426, 431)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(41, 12)
        Me.Label111.TabIndex = 15272
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(418, 423)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(41, 12)
        Me.Label110.TabIndex = 15271
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(410, 415)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 15270
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'PDialog1
        '
        Me.PDialog1.UseEXDialog = True
        '
        'FDialog1
        '
        Me.FDialog1.FileName = "OpenFileDialog1"
        '
        'Cmd011
        '
        Me.Cmd011.Location = New System.Drawing.Point(348, 357)
        Me.Cmd011.Name = "Cmd011"
        Me.Cmd011.Size = New System.Drawing.Size(59, 18)
        Me.Cmd011.TabIndex = 15792
        Me.Cmd011.Text = "Button1"
        Me.Cmd011.UseVisualStyleBackColor = True
        Me.Cmd011.Visible = False
        '
        'Cmd012
        '
        Me.Cmd012.Location = New System.Drawing.Point(356, 365)
        Me.Cmd012.Name = "Cmd012"
        Me.Cmd012.Size = New System.Drawing.Size(59, 18)
        Me.Cmd012.TabIndex = 15793
        Me.Cmd012.Text = "Button1"
        Me.Cmd012.UseVisualStyleBackColor = True
        Me.Cmd012.Visible = False
        '
        'Cmd013
        '
        Me.Cmd013.Location = New System.Drawing.Point(364, 373)
        Me.Cmd013.Name = "Cmd013"
        Me.Cmd013.Size = New System.Drawing.Size(59, 18)
        Me.Cmd013.TabIndex = 15794
        Me.Cmd013.Text = "Button1"
        Me.Cmd013.UseVisualStyleBackColor = True
        Me.Cmd013.Visible = False
        '
        'Cmd014
        '
        Me.Cmd014.Location = New System.Drawing.Point(372, 381)
        Me.Cmd014.Name = "Cmd014"
        Me.Cmd014.Size = New System.Drawing.Size(59, 18)
        Me.Cmd014.TabIndex = 15795
        Me.Cmd014.Text = "Button1"
        Me.Cmd014.UseVisualStyleBackColor = True
        Me.Cmd014.Visible = False
        '
        'Cmd015
        '
        Me.Cmd015.Location = New System.Drawing.Point(380, 389)
        Me.Cmd015.Name = "Cmd015"
        Me.Cmd015.Size = New System.Drawing.Size(59, 18)
        Me.Cmd015.TabIndex = 15796
        Me.Cmd015.Text = "Button1"
        Me.Cmd015.UseVisualStyleBackColor = True
        Me.Cmd015.Visible = False
        '
        'Cmd016
        '
        Me.Cmd016.Location = New System.Drawing.Point(388, 397)
        Me.Cmd016.Name = "Cmd016"
        Me.Cmd016.Size = New System.Drawing.Size(59, 18)
        Me.Cmd016.TabIndex = 15797
        Me.Cmd016.Text = "Button1"
        Me.Cmd016.UseVisualStyleBackColor = True
        Me.Cmd016.Visible = False
        '
        'Cmd017
        '
        Me.Cmd017.Location = New System.Drawing.Point(396, 405)
        Me.Cmd017.Name = "Cmd017"
        Me.Cmd017.Size = New System.Drawing.Size(59, 18)
        Me.Cmd017.TabIndex = 15798
        Me.Cmd017.Text = "Button1"
        Me.Cmd017.UseVisualStyleBackColor = True
        Me.Cmd017.Visible = False
        '
        'Cmd018
        '
        Me.Cmd018.Location = New System.Drawing.Point(404, 413)
        Me.Cmd018.Name = "Cmd018"
        Me.Cmd018.Size = New System.Drawing.Size(59, 18)
        Me.Cmd018.TabIndex = 15799
        Me.Cmd018.Text = "Button1"
        Me.Cmd018.UseVisualStyleBackColor = True
        Me.Cmd018.Visible = False
        '
        'Cmd019
        '
        Me.Cmd019.Location = New System.Drawing.Point(412, 421)
        Me.Cmd019.Name = "Cmd019"
        Me.Cmd019.Size = New System.Drawing.Size(59, 18)
        Me.Cmd019.TabIndex = 15800
        Me.Cmd019.Text = "Button1"
        Me.Cmd019.UseVisualStyleBackColor = True
        Me.Cmd019.Visible = False
        '
        'Cmd020
        '
        Me.Cmd020.Location = New System.Drawing.Point(420, 429)
        Me.Cmd020.Name = "Cmd020"
        Me.Cmd020.Size = New System.Drawing.Size(59, 18)
        Me.Cmd020.TabIndex = 15801
        Me.Cmd020.Text = "Button1"
        Me.Cmd020.UseVisualStyleBackColor = True
        Me.Cmd020.Visible = False
        '
        'Cmd40
        '
        Me.Cmd40.Location = New System.Drawing.Point(450, 144)
        Me.Cmd40.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd40.Name = "Cmd40"
        Me.Cmd40.Size = New System.Drawing.Size(50, 20)
        Me.Cmd40.TabIndex = 15802
        Me.Cmd40.Text = "Cmd40"
        Me.Cmd40.UseVisualStyleBackColor = True
        Me.Cmd40.Visible = False
        '
        'Cmd41
        '
        Me.Cmd41.Location = New System.Drawing.Point(353, 357)
        Me.Cmd41.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd41.Name = "Cmd41"
        Me.Cmd41.Size = New System.Drawing.Size(49, 18)
        Me.Cmd41.TabIndex = 15803
        Me.Cmd41.Text = "Button1"
        Me.Cmd41.UseVisualStyleBackColor = True
        Me.Cmd41.Visible = False
        '
        'Cmd42
        '
        Me.Cmd42.Location = New System.Drawing.Point(361, 365)
        Me.Cmd42.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd42.Name = "Cmd42"
        Me.Cmd42.Size = New System.Drawing.Size(49, 18)
        Me.Cmd42.TabIndex = 15804
        Me.Cmd42.Text = "Button1"
        Me.Cmd42.UseVisualStyleBackColor = True
        Me.Cmd42.Visible = False
        '
        'Cmd43
        '
        Me.Cmd43.Location = New System.Drawing.Point(369, 373)
        Me.Cmd43.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd43.Name = "Cmd43"
        Me.Cmd43.Size = New System.Drawing.Size(49, 18)
        Me.Cmd43.TabIndex = 15805
        Me.Cmd43.Text = "Button1"
        Me.Cmd43.UseVisualStyleBackColor = True
        Me.Cmd43.Visible = False
        '
        'Cmd44
        '
        Me.Cmd44.Location = New System.Drawing.Point(377, 381)
        Me.Cmd44.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd44.Name = "Cmd44"
        Me.Cmd44.Size = New System.Drawing.Size(49, 18)
        Me.Cmd44.TabIndex = 15806
        Me.Cmd44.Text = "Button1"
        Me.Cmd44.UseVisualStyleBackColor = True
        Me.Cmd44.Visible = False
        '
        'Cmd45
        '
        Me.Cmd45.Location = New System.Drawing.Point(385, 389)
        Me.Cmd45.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd45.Name = "Cmd45"
        Me.Cmd45.Size = New System.Drawing.Size(49, 18)
        Me.Cmd45.TabIndex = 15807
        Me.Cmd45.Text = "Button1"
        Me.Cmd45.UseVisualStyleBackColor = True
        Me.Cmd45.Visible = False
        '
        'Cmd46
        '
        Me.Cmd46.Location = New System.Drawing.Point(393, 397)
        Me.Cmd46.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd46.Name = "Cmd46"
        Me.Cmd46.Size = New System.Drawing.Size(49, 18)
        Me.Cmd46.TabIndex = 15808
        Me.Cmd46.Text = "Button1"
        Me.Cmd46.UseVisualStyleBackColor = True
        Me.Cmd46.Visible = False
        '
        'Cmd47
        '
        Me.Cmd47.Location = New System.Drawing.Point(401, 405)
        Me.Cmd47.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd47.Name = "Cmd47"
        Me.Cmd47.Size = New System.Drawing.Size(49, 18)
        Me.Cmd47.TabIndex = 15809
        Me.Cmd47.Text = "Button1"
        Me.Cmd47.UseVisualStyleBackColor = True
        Me.Cmd47.Visible = False
        '
        'Cmd48
        '
        Me.Cmd48.Location = New System.Drawing.Point(409, 413)
        Me.Cmd48.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd48.Name = "Cmd48"
        Me.Cmd48.Size = New System.Drawing.Size(49, 18)
        Me.Cmd48.TabIndex = 15810
        Me.Cmd48.Text = "Button1"
        Me.Cmd48.UseVisualStyleBackColor = True
        Me.Cmd48.Visible = False
        '
        'Cmd49
        '
        Me.Cmd49.Location = New System.Drawing.Point(417, 421)
        Me.Cmd49.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd49.Name = "Cmd49"
        Me.Cmd49.Size = New System.Drawing.Size(49, 18)
        Me.Cmd49.TabIndex = 15811
        Me.Cmd49.Text = "Button1"
        Me.Cmd49.UseVisualStyleBackColor = True
        Me.Cmd49.Visible = False
        '
        'Cmd410
        '
        Me.Cmd410.Location = New System.Drawing.Point(425, 429)
        Me.Cmd410.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd410.Name = "Cmd410"
        Me.Cmd410.Size = New System.Drawing.Size(49, 18)
        Me.Cmd410.TabIndex = 15812
        Me.Cmd410.Text = "Button1"
        Me.Cmd410.UseVisualStyleBackColor = True
        Me.Cmd410.Visible = False
        '
        'TxtPiSeek
        '
        Me.TxtPiSeek.Location = New System.Drawing.Point(447, 357)
        Me.TxtPiSeek.Margin = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.TxtPiSeek.Name = "TxtPiSeek"
        Me.TxtPiSeek.Size = New System.Drawing.Size(69, 22)
        Me.TxtPiSeek.TabIndex = 15813
        Me.TxtPiSeek.Text = "TxtPiSeek"
        Me.TxtPiSeek.Visible = False
        '
        'ExpPkStm2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(754, 733)
        Me.ControlBox = False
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
        Me.Controls.Add(Me.CmdToWord)
        Me.Controls.Add(Me.FramPiCsRec)
        Me.Controls.Add(Me.FramVer)
        Me.Controls.Add(Me.Label477)
        Me.Controls.Add(Me.Label475)
        Me.Controls.Add(Me.Label474)
        Me.Controls.Add(Me.Label473)
        Me.Controls.Add(Me.Label472)
        Me.Controls.Add(Me.Label471)
        Me.Controls.Add(Me.Label470)
        Me.Controls.Add(Me.Label469)
        Me.Controls.Add(Me.Label476)
        Me.Controls.Add(Me.Label468)
        Me.Controls.Add(Me.Label467)
        Me.Controls.Add(Me.Label466)
        Me.Controls.Add(Me.Label465)
        Me.Controls.Add(Me.Label464)
        Me.Controls.Add(Me.Label463)
        Me.Controls.Add(Me.Label462)
        Me.Controls.Add(Me.Label461)
        Me.Controls.Add(Me.Label460)
        Me.Controls.Add(Me.Label459)
        Me.Controls.Add(Me.Label458)
        Me.Controls.Add(Me.Label457)
        Me.Controls.Add(Me.Label456)
        Me.Controls.Add(Me.Label455)
        Me.Controls.Add(Me.Label454)
        Me.Controls.Add(Me.Label453)
        Me.Controls.Add(Me.Label452)
        Me.Controls.Add(Me.Label451)
        Me.Controls.Add(Me.Label450)
        Me.Controls.Add(Me.Label439)
        Me.Controls.Add(Me.Label438)
        Me.Controls.Add(Me.Label437)
        Me.Controls.Add(Me.Label436)
        Me.Controls.Add(Me.Label435)
        Me.Controls.Add(Me.Label434)
        Me.Controls.Add(Me.Label433)
        Me.Controls.Add(Me.Label432)
        Me.Controls.Add(Me.Label431)
        Me.Controls.Add(Me.Label430)
        Me.Controls.Add(Me.Label429)
        Me.Controls.Add(Me.Label428)
        Me.Controls.Add(Me.Label427)
        Me.Controls.Add(Me.Label426)
    End Sub
End Class
