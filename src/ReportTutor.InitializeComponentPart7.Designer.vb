Partial Class ReportTutor
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        '
        'Text340
        '
        Text340.Visible = False
        '
        'Text339
        '
        Text339.Location = New System.Drawing.Point(646, 634)
        Text339.Margin = New System.Windows.Forms.Padding(0)
        Text339.Name = "Text339"
        Text339.Size = New System.Drawing.Size(59, 22)
        Text339.TabIndex = 17102
        Text339.Text = "TextBox1"
        Text339.Visible = False
        '
        'Text338
        '
        Text338.Location = New System.Drawing.Point(638, 626)
        Text338.Margin = New System.Windows.Forms.Padding(0)
        Text338.Name = "Text338"
        Text338.Size = New System.Drawing.Size(59, 22)
        Text338.TabIndex = 17101
        Text338.Text = "TextBox1"
        Text338.Visible = False
        '
        'Text337
        '
        Text337.Location = New System.Drawing.Point(630, 618)
        Text337.Margin = New System.Windows.Forms.Padding(0)
        Text337.Name = "Text337"
        Text337.Size = New System.Drawing.Size(59, 22)
        Text337.TabIndex = 17100
        Text337.Text = "TextBox1"
        Text337.Visible = False
        '
        'Text336
        '
        Text336.Location = New System.Drawing.Point(622, 610)
        Text336.Margin = New System.Windows.Forms.Padding(0)
        Text336.Name = "Text336"
        Text336.Size = New System.Drawing.Size(59, 22)
        Text336.TabIndex = 17099
        Text336.Text = "TextBox1"
        Text336.Visible = False
        '
        'Text335
        '
        Text335.Location = New System.Drawing.Point(614, 602)
        Text335.Margin = New System.Windows.Forms.Padding(0)
        Text335.Name = "Text335"
        Text335.Size = New System.Drawing.Size(59, 22)
        Text335.TabIndex = 17098
        Text335.Text = "TextBox1"
        Text335.Visible = False
        '
        'Text334
        '
        Text334.Location = New System.Drawing.Point(606, 594)
        Text334.Margin = New System.Windows.Forms.Padding(0)
        Text334.Name = "Text334"
        Text334.Size = New System.Drawing.Size(59, 22)
        Text334.TabIndex = 17097
        Text334.Text = "TextBox1"
        Text334.Visible = False
        '
        'Text333
        '
        Text333.Location = New System.Drawing.Point(598, 586)
        Text333.Margin = New System.Windows.Forms.Padding(0)
        Text333.Name = "Text333"
        Text333.Size = New System.Drawing.Size(59, 22)
        Text333.TabIndex = 17096
        Text333.Text = "TextBox1"
        Text333.Visible = False
        '
        'Text332
        '
        Text332.Location = New System.Drawing.Point(590, 578)
        Text332.Margin = New System.Windows.Forms.Padding(0)
        Text332.Name = "Text332"
        Text332.Size = New System.Drawing.Size(59, 22)
        Text332.TabIndex = 17095
        Text332.Text = "TextBox1"
        Text332.Visible = False
        '
        'Text331
        '
        Text331.Location = New System.Drawing.Point(582, 570)
        Text331.Margin = New System.Windows.Forms.Padding(0)
        Text331.Name = "Text331"
        Text331.Size = New System.Drawing.Size(59, 22)
        Text331.TabIndex = 17094
        Text331.Text = "TextBox1"
        Text331.Visible = False
        '
        'Text330
        '
        Text330.Location = New System.Drawing.Point(574, 562)
        Text330.Margin = New System.Windows.Forms.Padding(0)
        Text330.Name = "Text330"
        Text330.Size = New System.Drawing.Size(59, 22)
        Text330.TabIndex = 17093
        Text330.Text = "TextBox1"
        Text330.Visible = False
        '
        'Text329
        '
        Text329.Location = New System.Drawing.Point(566, 554)
        Text329.Margin = New System.Windows.Forms.Padding(0)
        Text329.Name = "Text329"
        Text329.Size = New System.Drawing.Size(59, 22)
        Text329.TabIndex = 17092
        Text329.Text = "TextBox1"
        Text329.Visible = False
        '
        'Text328
        '
        Text328.Location = New System.Drawing.Point(558, 546)
        Text328.Margin = New System.Windows.Forms.Padding(0)
        Text328.Name = "Text328"
        Text328.Size = New System.Drawing.Size(59, 22)
        Text328.TabIndex = 17091
        Text328.Text = "TextBox1"
        Text328.Visible = False
        '
        'Text327
        '
        Text327.Location = New System.Drawing.Point(550, 538)
        Text327.Margin = New System.Windows.Forms.Padding(0)
        Text327.Name = "Text327"
        Text327.Size = New System.Drawing.Size(59, 22)
        Text327.TabIndex = 17090
        Text327.Text = "TextBox1"
        Text327.Visible = False
        '
        'Text326
        '
        Text326.Location = New System.Drawing.Point(542, 530)
        Text326.Margin = New System.Windows.Forms.Padding(0)
        Text326.Name = "Text326"
        Text326.Size = New System.Drawing.Size(59, 22)
        Text326.TabIndex = 17089
        Text326.Text = "TextBox1"
        Text326.Visible = False
        '
        'Text325
        '
        Text325.Location = New System.Drawing.Point(534, 522)
        Text325.Margin = New System.Windows.Forms.Padding(0)
        Text325.Name = "Text325"
        Text325.Size = New System.Drawing.Size(59, 22)
        Text325.TabIndex = 17088
        Text325.Text = "TextBox1"
        Text325.Visible = False
        '
        'Text324
        '
        Text324.Location = New System.Drawing.Point(526, 514)
        Text324.Margin = New System.Windows.Forms.Padding(0)
        Text324.Name = "Text324"
        Text324.Size = New System.Drawing.Size(59, 22)
        Text324.TabIndex = 17087
        Text324.Text = "TextBox1"
        Text324.Visible = False
        '
        'Text323
        '
        Text323.Location = New System.Drawing.Point(518, 506)
        Text323.Margin = New System.Windows.Forms.Padding(0)
        Text323.Name = "Text323"
        Text323.Size = New System.Drawing.Size(59, 22)
        Text323.TabIndex = 17086
        Text323.Text = "TextBox1"
        Text323.Visible = False
        '
        'Text322
        '
        Text322.Location = New System.Drawing.Point(510, 498)
        Text322.Margin = New System.Windows.Forms.Padding(0)
        Text322.Name = "Text322"
        Text322.Size = New System.Drawing.Size(59, 22)
        Text322.TabIndex = 17085
        Text322.Text = "TextBox1"
        Text322.Visible = False
        '
        'Text321
        '
        Text321.Location = New System.Drawing.Point(502, 490)
        Text321.Margin = New System.Windows.Forms.Padding(0)
        Text321.Name = "Text321"
        Text321.Size = New System.Drawing.Size(59, 22)
        Text321.TabIndex = 17084
        Text321.Text = "TextBox1"
        Text321.Visible = False
        '
        'Text320
        '
        Text320.Location = New System.Drawing.Point(494, 482)
        Text320.Margin = New System.Windows.Forms.Padding(0)
        Text320.Name = "Text320"
        Text320.Size = New System.Drawing.Size(59, 22)
        Text320.TabIndex = 17083
        Text320.Text = "TextBox1"
        Text320.Visible = False
        '
        'Text319
        '
        Text319.Location = New System.Drawing.Point(486, 474)
        Text319.Margin = New System.Windows.Forms.Padding(0)
        Text319.Name = "Text319"
        Text319.Size = New System.Drawing.Size(59, 22)
        Text319.TabIndex = 17082
        Text319.Text = "TextBox1"
        Text319.Visible = False
        '
        'Text318
        '
        Text318.Location = New System.Drawing.Point(478, 466)
        Text318.Margin = New System.Windows.Forms.Padding(0)
        Text318.Name = "Text318"
        Text318.Size = New System.Drawing.Size(59, 22)
        Text318.TabIndex = 17081
        Text318.Text = "TextBox1"
        Text318.Visible = False
        '
        'Text317
        '
        Text317.Location = New System.Drawing.Point(470, 458)
        Text317.Margin = New System.Windows.Forms.Padding(0)
        Text317.Name = "Text317"
        Text317.Size = New System.Drawing.Size(59, 22)
        Text317.TabIndex = 17080
        Text317.Text = "TextBox1"
        Text317.Visible = False
        '
        'Text316
        '
        Text316.Location = New System.Drawing.Point(462, 450)
        Text316.Margin = New System.Windows.Forms.Padding(0)
        Text316.Name = "Text316"
        Text316.Size = New System.Drawing.Size(59, 22)
        Text316.TabIndex = 17079
        Text316.Text = "TextBox1"
        Text316.Visible = False
        '
        'Text315
        '
        Text315.Location = New System.Drawing.Point(454, 442)
        Text315.Margin = New System.Windows.Forms.Padding(0)
        Text315.Name = "Text315"
        Text315.Size = New System.Drawing.Size(59, 22)
        Text315.TabIndex = 17078
        Text315.Text = "TextBox1"
        Text315.Visible = False
        '
        'Text314
        '
        Text314.Location = New System.Drawing.Point(446, 434)
        Text314.Margin = New System.Windows.Forms.Padding(0)
        Text314.Name = "Text314"
        Text314.Size = New System.Drawing.Size(59, 22)
        Text314.TabIndex = 17077
        Text314.Text = "TextBox1"
        Text314.Visible = False
        '
        'Text313
        '
        Text313.Location = New System.Drawing.Point(438, 426)
        Text313.Margin = New System.Windows.Forms.Padding(0)
        Text313.Name = "Text313"
        Text313.Size = New System.Drawing.Size(59, 22)
        Text313.TabIndex = 17076
        Text313.Text = "TextBox1"
        Text313.Visible = False
        '
        'Text312
        '
        Text312.Location = New System.Drawing.Point(430, 418)
        Text312.Margin = New System.Windows.Forms.Padding(0)
        Text312.Name = "Text312"
        Text312.Size = New System.Drawing.Size(59, 22)
        Text312.TabIndex = 17075
        Text312.Text = "TextBox1"
        Text312.Visible = False
        '
        'Text311
        '
        Text311.Location = New System.Drawing.Point(422, 410)
        Text311.Margin = New System.Windows.Forms.Padding(0)
        Text311.Name = "Text311"
        Text311.Size = New System.Drawing.Size(59, 22)
        Text311.TabIndex = 17074
        Text311.Text = "TextBox1"
        Text311.Visible = False
        '
        'Text310
        '
        Text310.Location = New System.Drawing.Point(414, 402)
        Text310.Margin = New System.Windows.Forms.Padding(0)
        Text310.Name = "Text310"
        Text310.Size = New System.Drawing.Size(59, 22)
        Text310.TabIndex = 17073
        Text310.Text = "TextBox1"
        Text310.Visible = False
        '
        'Text39
        '
        Text39.Location = New System.Drawing.Point(406, 394)
        Text39.Margin = New System.Windows.Forms.Padding(0)
        Text39.Name = "Text39"
        Text39.Size = New System.Drawing.Size(59, 22)
        Text39.TabIndex = 17072
        Text39.Text = "TextBox1"
        Text39.Visible = False
        '
        'Text38
        '
        Text38.Location = New System.Drawing.Point(398, 386)
        Text38.Margin = New System.Windows.Forms.Padding(0)
        Text38.Name = "Text38"
        Text38.Size = New System.Drawing.Size(59, 22)
        Text38.TabIndex = 17071
        Text38.Text = "TextBox1"
        Text38.Visible = False
        '
        'Text37
        '
        Text37.Location = New System.Drawing.Point(390, 378)
        Text37.Margin = New System.Windows.Forms.Padding(0)
        Text37.Name = "Text37"
        Text37.Size = New System.Drawing.Size(59, 22)
        Text37.TabIndex = 17070
        Text37.Text = "TextBox1"
        Text37.Visible = False
        '
        'Text36
        '
        Text36.Location = New System.Drawing.Point(382, 370)
        Text36.Margin = New System.Windows.Forms.Padding(0)
        Text36.Name = "Text36"
        Text36.Size = New System.Drawing.Size(59, 22)
        Text36.TabIndex = 17069
        Text36.Text = "TextBox1"
        Text36.Visible = False
        '
        'Text35
        '
        Text35.Location = New System.Drawing.Point(374, 362)
        Text35.Margin = New System.Windows.Forms.Padding(0)
        Text35.Name = "Text35"
        Text35.Size = New System.Drawing.Size(59, 22)
        Text35.TabIndex = 17068
        Text35.Text = "TextBox1"
        Text35.Visible = False
        '
        'Text34
        '
        Text34.Location = New System.Drawing.Point(366, 354)
        Text34.Margin = New System.Windows.Forms.Padding(0)
        Text34.Name = "Text34"
        Text34.Size = New System.Drawing.Size(59, 22)
        Text34.TabIndex = 17067
        Text34.Text = "TextBox1"
        Text34.Visible = False
        '
        'Text33
        '
        Text33.Location = New System.Drawing.Point(358, 346)
        Text33.Margin = New System.Windows.Forms.Padding(0)
        Text33.Name = "Text33"
        Text33.Size = New System.Drawing.Size(59, 22)
        Text33.TabIndex = 17066
        Text33.Text = "TextBox1"
        Text33.Visible = False
        '
        'Text32
        '
        Text32.Location = New System.Drawing.Point(350, 338)
        Text32.Margin = New System.Windows.Forms.Padding(0)
        Text32.Name = "Text32"
        Text32.Size = New System.Drawing.Size(59, 22)
        Text32.TabIndex = 17065
        Text32.Text = "TextBox1"
        Text32.Visible = False
        '
        'Text31
        '
        Text31.Location = New System.Drawing.Point(342, 330)
        Text31.Margin = New System.Windows.Forms.Padding(0)
        Text31.Name = "Text31"
        Text31.Size = New System.Drawing.Size(59, 22)
        Text31.TabIndex = 17064
        Text31.Text = "TextBox1"
        Text31.Visible = False
        '
        'Text30
        '
        Text30.Location = New System.Drawing.Point(454, 191)
        Text30.Margin = New System.Windows.Forms.Padding(0)
        Text30.Name = "Text30"
        Text30.Size = New System.Drawing.Size(59, 22)
        Text30.TabIndex = 17063
        Text30.Text = "Text30"
        Text30.Visible = False
        '
        'Text250
        '
        Text250.Location = New System.Drawing.Point(35, 28)
        Text250.Margin = New System.Windows.Forms.Padding(0)
        Text250.Name = "Text250"
        Text250.Size = New System.Drawing.Size(60, 22)
        Text250.TabIndex = 17062
        Text250.Text = "TextBox1"
        Text250.Visible = False
        '
        'Text249
        '
        Text249.Location = New System.Drawing.Point(79, -15)
        Text249.Margin = New System.Windows.Forms.Padding(0)
        Text249.Name = "Text249"
        Text249.Size = New System.Drawing.Size(60, 22)
        Text249.TabIndex = 17061
        Text249.Text = "TextBox1"
        Text249.Visible = False
        '
        'Text248
        '
        Text248.Location = New System.Drawing.Point(-11, -25)
        Text248.Margin = New System.Windows.Forms.Padding(0)
        Text248.Name = "Text248"
        Text248.Size = New System.Drawing.Size(60, 22)
        Text248.TabIndex = 17060
        Text248.Text = "TextBox1"
        Text248.Visible = False
        '
        'Text247
        '
        Text247.Location = New System.Drawing.Point(709, 698)
        Text247.Margin = New System.Windows.Forms.Padding(0)
        Text247.Name = "Text247"
        Text247.Size = New System.Drawing.Size(60, 22)
        Text247.TabIndex = 17059
        Text247.Text = "TextBox1"
        Text247.Visible = False
        '
        'Text246
        '
        Text246.Location = New System.Drawing.Point(701, 690)
        Text246.Margin = New System.Windows.Forms.Padding(0)
        Text246.Name = "Text246"
        Text246.Size = New System.Drawing.Size(60, 22)
        Text246.TabIndex = 17058
        Text246.Text = "TextBox1"
        Text246.Visible = False
        '
        'Text245
        '
        Text245.Location = New System.Drawing.Point(693, 682)
        Text245.Margin = New System.Windows.Forms.Padding(0)
        Text245.Name = "Text245"
        Text245.Size = New System.Drawing.Size(60, 22)
        Text245.TabIndex = 17057
        Text245.Text = "TextBox1"
        Text245.Visible = False
        '
        'Text244
        '
        Text244.Location = New System.Drawing.Point(685, 674)
        Text244.Margin = New System.Windows.Forms.Padding(0)
        Text244.Name = "Text244"
        Text244.Size = New System.Drawing.Size(60, 22)
        Text244.TabIndex = 17056
        Text244.Text = "TextBox1"
        Text244.Visible = False
        '
        'Text243
        '
        Text243.Location = New System.Drawing.Point(677, 666)
        Text243.Margin = New System.Windows.Forms.Padding(0)
        Text243.Name = "Text243"
        Text243.Size = New System.Drawing.Size(60, 22)
        Text243.TabIndex = 17055
        Text243.Text = "TextBox1"
        Text243.Visible = False
        '
        'Text242
        '
        Text242.Location = New System.Drawing.Point(669, 658)
        Text242.Margin = New System.Windows.Forms.Padding(0)
        Text242.Name = "Text242"
        Text242.Size = New System.Drawing.Size(60, 22)
        Text242.TabIndex = 17054
        Text242.Text = "TextBox1"
        Text242.Visible = False
        '
        'Text241
        '
        Text241.Location = New System.Drawing.Point(661, 650)
        Text241.Margin = New System.Windows.Forms.Padding(0)
        Text241.Name = "Text241"
        Text241.Size = New System.Drawing.Size(60, 22)
        Text241.TabIndex = 17053
        Text241.Text = "TextBox1"
        Text241.Visible = False
        '
        'Text240
        '
        Text240.Location = New System.Drawing.Point(653, 642)
        Text240.Margin = New System.Windows.Forms.Padding(0)
        Text240.Name = "Text240"
        Text240.Size = New System.Drawing.Size(60, 22)
        Text240.TabIndex = 17052
        Text240.Text = "TextBox1"
        Text240.Visible = False
        '
        'Text239
        '
        Text239.Location = New System.Drawing.Point(645, 634)
        Text239.Margin = New System.Windows.Forms.Padding(0)
        Text239.Name = "Text239"
        Text239.Size = New System.Drawing.Size(60, 22)
        Text239.TabIndex = 17051
        Text239.Text = "TextBox1"
        Text239.Visible = False
        '
        'Text238
        '
        Text238.Location = New System.Drawing.Point(637, 626)
        Text238.Margin = New System.Windows.Forms.Padding(0)
        Text238.Name = "Text238"
        Text238.Size = New System.Drawing.Size(60, 22)
        Text238.TabIndex = 17050
        Text238.Text = "TextBox1"
        Text238.Visible = False
        '
        'Text237
        '
        Text237.Location = New System.Drawing.Point(629, 618)
        Text237.Margin = New System.Windows.Forms.Padding(0)
        Text237.Name = "Text237"
        Text237.Size = New System.Drawing.Size(60, 22)
        Text237.TabIndex = 17049
        Text237.Text = "TextBox1"
        Text237.Visible = False
        '
        'Text236
        '
        Text236.Location = New System.Drawing.Point(621, 610)
        Text236.Margin = New System.Windows.Forms.Padding(0)
        Text236.Name = "Text236"
        Text236.Size = New System.Drawing.Size(60, 22)
        Text236.TabIndex = 17048
        Text236.Text = "TextBox1"
        Text236.Visible = False
        '
        'Text235
        '
        Text235.Location = New System.Drawing.Point(613, 602)
        Text235.Margin = New System.Windows.Forms.Padding(0)
        Text235.Name = "Text235"
        Text235.Size = New System.Drawing.Size(60, 22)
        Text235.TabIndex = 17047
        Text235.Text = "TextBox1"
        Text235.Visible = False
        '
        'Text234
        '
        Text234.Location = New System.Drawing.Point(605, 594)
        Text234.Margin = New System.Windows.Forms.Padding(0)
        Text234.Name = "Text234"
        Text234.Size = New System.Drawing.Size(60, 22)
        Text234.TabIndex = 17046
        Text234.Text = "TextBox1"
        Text234.Visible = False
        '
        'Text233
        '
        Text233.Location = New System.Drawing.Point(597, 586)
        Text233.Margin = New System.Windows.Forms.Padding(0)
        Text233.Name = "Text233"
        Text233.Size = New System.Drawing.Size(60, 22)
        Text233.TabIndex = 17045
        Text233.Text = "TextBox1"
        Text233.Visible = False
        '
        'Text232
        '
        Text232.Location = New System.Drawing.Point(589, 578)
        Text232.Margin = New System.Windows.Forms.Padding(0)
        Text232.Name = "Text232"
        Text232.Size = New System.Drawing.Size(60, 22)
        Text232.TabIndex = 17044
        Text232.Text = "TextBox1"
        Text232.Visible = False
        '
        'Text231
        '
        Text231.Location = New System.Drawing.Point(581, 570)
        Text231.Margin = New System.Windows.Forms.Padding(0)
        Text231.Name = "Text231"
        Text231.Size = New System.Drawing.Size(60, 22)
        Text231.TabIndex = 17043
        Text231.Text = "TextBox1"
        Text231.Visible = False
        '
        'Text230
        '
        Text230.Location = New System.Drawing.Point(573, 562)
        Text230.Margin = New System.Windows.Forms.Padding(0)
        Text230.Name = "Text230"
        Text230.Size = New System.Drawing.Size(60, 22)
        Text230.TabIndex = 17042
        Text230.Text = "TextBox1"
        Text230.Visible = False
        '
        'Text229
        '
        Text229.Location = New System.Drawing.Point(565, 554)
        Text229.Margin = New System.Windows.Forms.Padding(0)
        Text229.Name = "Text229"
        Text229.Size = New System.Drawing.Size(60, 22)
        Text229.TabIndex = 17041
        Text229.Text = "TextBox1"
        Text229.Visible = False
        '
        'Text228
        '
        Text228.Location = New System.Drawing.Point(557, 546)
        Text228.Margin = New System.Windows.Forms.Padding(0)
        Text228.Name = "Text228"
        Text228.Size = New System.Drawing.Size(60, 22)
        Text228.TabIndex = 17040
        Text228.Text = "TextBox1"
        Text228.Visible = False
        '
        'Text227
        '
        Text227.Location = New System.Drawing.Point(549, 538)
        Text227.Margin = New System.Windows.Forms.Padding(0)
        Text227.Name = "Text227"
        Text227.Size = New System.Drawing.Size(60, 22)
        Text227.TabIndex = 17039
        Text227.Text = "TextBox1"
        Text227.Visible = False
        '
        'Text226
        '
        Text226.Location = New System.Drawing.Point(541, 530)
        Text226.Margin = New System.Windows.Forms.Padding(0)
        Text226.Name = "Text226"
        Text226.Size = New System.Drawing.Size(60, 22)
        Text226.TabIndex = 17038
        Text226.Text = "TextBox1"
        Text226.Visible = False
        '
        'Text225
        '
        Text225.Location = New System.Drawing.Point(533, 522)
        Text225.Margin = New System.Windows.Forms.Padding(0)
        Text225.Name = "Text225"
        Text225.Size = New System.Drawing.Size(60, 22)
        Text225.TabIndex = 17037
        Text225.Text = "TextBox1"
        Text225.Visible = False
        '
        'Text224
        '
        Text224.Location = New System.Drawing.Point(525, 514)
        Text224.Margin = New System.Windows.Forms.Padding(0)
        Text224.Name = "Text224"
        Text224.Size = New System.Drawing.Size(60, 22)
        Text224.TabIndex = 17036
        Text224.Text = "TextBox1"
        Text224.Visible = False
        '
        'Text223
        '
        Text223.Location = New System.Drawing.Point(517, 506)
        Text223.Margin = New System.Windows.Forms.Padding(0)
        Text223.Name = "Text223"
        Text223.Size = New System.Drawing.Size(60, 22)
        Text223.TabIndex = 17035
        Text223.Text = "TextBox1"
        Text223.Visible = False
        '
        'Text222
        '
        Text222.Location = New System.Drawing.Point(509, 498)
        Text222.Margin = New System.Windows.Forms.Padding(0)
        Text222.Name = "Text222"
        Text222.Size = New System.Drawing.Size(60, 22)
        Text222.TabIndex = 17034
        Text222.Text = "TextBox1"
        Text222.Visible = False
        '
        'Text221
        '
        Text221.Location = New System.Drawing.Point(501, 490)
        Text221.Margin = New System.Windows.Forms.Padding(0)
        Text221.Name = "Text221"
        Text221.Size = New System.Drawing.Size(60, 22)
        Text221.TabIndex = 17033
        Text221.Text = "TextBox1"
        Text221.Visible = False
        '
        'Text220
        '
        Text220.Location = New System.Drawing.Point(493, 482)
        Text220.Margin = New System.Windows.Forms.Padding(0)
        Text220.Name = "Text220"
        Text220.Size = New System.Drawing.Size(60, 22)
        Text220.TabIndex = 17032
        Text220.Text = "TextBox1"
        Text220.Visible = False
        '
        'Text219
        '
        Text219.Location = New System.Drawing.Point(485, 474)
        Text219.Margin = New System.Windows.Forms.Padding(0)
        Text219.Name = "Text219"
        Text219.Size = New System.Drawing.Size(60, 22)
        Text219.TabIndex = 17031
        Text219.Text = "TextBox1"
        Text219.Visible = False
        '
        'Text218
        '
        Text218.Location = New System.Drawing.Point(477, 466)
        Text218.Margin = New System.Windows.Forms.Padding(0)
        Text218.Name = "Text218"
        Text218.Size = New System.Drawing.Size(60, 22)
        Text218.TabIndex = 17030
        Text218.Text = "TextBox1"
        Text218.Visible = False
        '
        'Text217
        '
        Text217.Location = New System.Drawing.Point(469, 458)
        Text217.Margin = New System.Windows.Forms.Padding(0)
        Text217.Name = "Text217"
        Text217.Size = New System.Drawing.Size(60, 22)
        Text217.TabIndex = 17029
        Text217.Text = "TextBox1"
        Text217.Visible = False
        '
        'Text216
        '
        Text216.Location = New System.Drawing.Point(461, 450)
        Text216.Margin = New System.Windows.Forms.Padding(0)
        Text216.Name = "Text216"
        Text216.Size = New System.Drawing.Size(60, 22)
        Text216.TabIndex = 17028
        Text216.Text = "TextBox1"
        Text216.Visible = False
        '
        'Text212
        '
        Text212.Location = New System.Drawing.Point(429, 418)
        Text212.Margin = New System.Windows.Forms.Padding(0)
        Text212.Name = "Text212"
        Text212.Size = New System.Drawing.Size(60, 22)
        Text212.TabIndex = 17024
        Text212.Text = "TextBox1"
        Text212.Visible = False
        '
        'Text211
        '
        Text211.Location = New System.Drawing.Point(421, 410)
        Text211.Margin = New System.Windows.Forms.Padding(0)
        Text211.Name = "Text211"
        Text211.Size = New System.Drawing.Size(60, 22)
        Text211.TabIndex = 17023
        Text211.Text = "TextBox1"
        Text211.Visible = False
        '
        'Text210
        '
        Text210.Location = New System.Drawing.Point(413, 402)
        Text210.Margin = New System.Windows.Forms.Padding(0)
        Text210.Name = "Text210"
        Text210.Size = New System.Drawing.Size(60, 22)
        Text210.TabIndex = 17022
        Text210.Text = "TextBox1"
        Text210.Visible = False
        '
        'Text29
        '
        Text29.Location = New System.Drawing.Point(405, 394)
        Text29.Margin = New System.Windows.Forms.Padding(0)
        Text29.Name = "Text29"
        Text29.Size = New System.Drawing.Size(60, 22)
        Text29.TabIndex = 17021
        Text29.Text = "TextBox1"
        Text29.Visible = False
        '
        'Text28
        '
        Text28.Location = New System.Drawing.Point(397, 386)
        Text28.Margin = New System.Windows.Forms.Padding(0)
        Text28.Name = "Text28"
        Text28.Size = New System.Drawing.Size(60, 22)
        Text28.TabIndex = 17020
        Text28.Text = "TextBox1"
        Text28.Visible = False
        '
        'Text215
        '
        Text215.Location = New System.Drawing.Point(453, 442)
        Text215.Margin = New System.Windows.Forms.Padding(0)
        Text215.Name = "Text215"
        Text215.Size = New System.Drawing.Size(60, 22)
        Text215.TabIndex = 17027
        Text215.Text = "TextBox1"
        Text215.Visible = False
        '
        'Text214
        '
        Text214.Location = New System.Drawing.Point(445, 434)
        Text214.Margin = New System.Windows.Forms.Padding(0)
        Text214.Name = "Text214"
        Text214.Size = New System.Drawing.Size(60, 22)
        Text214.TabIndex = 17026
        Text214.Text = "TextBox1"
        Text214.Visible = False
        '
        'Text213
        '
        Text213.Location = New System.Drawing.Point(437, 426)
        Text213.Margin = New System.Windows.Forms.Padding(0)
        Text213.Name = "Text213"
        Text213.Size = New System.Drawing.Size(60, 22)
        Text213.TabIndex = 17025
        Text213.Text = "TextBox1"
        Text213.Visible = False
        '
        'Text27
        '
        Text27.Location = New System.Drawing.Point(389, 378)
        Text27.Margin = New System.Windows.Forms.Padding(0)
        Text27.Name = "Text27"
        Text27.Size = New System.Drawing.Size(60, 22)
        Text27.TabIndex = 17019
        Text27.Text = "TextBox1"
        Text27.Visible = False
        '
        'Text26
        '
        Text26.Location = New System.Drawing.Point(381, 370)
        Text26.Margin = New System.Windows.Forms.Padding(0)
        Text26.Name = "Text26"
        Text26.Size = New System.Drawing.Size(60, 22)
        Text26.TabIndex = 17018
        Text26.Text = "TextBox1"
        Text26.Visible = False
        '
        'Text25
        '
        Text25.Location = New System.Drawing.Point(373, 362)
        Text25.Margin = New System.Windows.Forms.Padding(0)
        Text25.Name = "Text25"
        Text25.Size = New System.Drawing.Size(60, 22)
        Text25.TabIndex = 17017
        Text25.Text = "TextBox1"
        Text25.Visible = False
        '
        'Text24
        '
        Text24.Location = New System.Drawing.Point(365, 354)
        Text24.Margin = New System.Windows.Forms.Padding(0)
        Text24.Name = "Text24"
        Text24.Size = New System.Drawing.Size(60, 22)
        Text24.TabIndex = 17016
        Text24.Text = "TextBox1"
        Text24.Visible = False
        '
        'Text23
        '
        Text23.Location = New System.Drawing.Point(357, 346)
        Text23.Margin = New System.Windows.Forms.Padding(0)
        Text23.Name = "Text23"
        Text23.Size = New System.Drawing.Size(60, 22)
        Text23.TabIndex = 17015
        Text23.Text = "TextBox1"
        Text23.Visible = False
        '
        'Text22
        '
        Text22.Location = New System.Drawing.Point(349, 338)
        Text22.Margin = New System.Windows.Forms.Padding(0)
        Text22.Name = "Text22"
        Text22.Size = New System.Drawing.Size(60, 22)
        Text22.TabIndex = 17014
        Text22.Text = "TextBox1"
        Text22.Visible = False
        '
        'Text21
        '
        Text21.Location = New System.Drawing.Point(341, 330)
        Text21.Margin = New System.Windows.Forms.Padding(0)
        Text21.Name = "Text21"
        Text21.Size = New System.Drawing.Size(60, 22)
        Text21.TabIndex = 17013
        Text21.Text = "TextBox1"
        Text21.Visible = False
        '
        'Text20
        '
        Text20.Location = New System.Drawing.Point(451, 170)
        Text20.Margin = New System.Windows.Forms.Padding(0)
        Text20.Name = "Text20"
        Text20.Size = New System.Drawing.Size(60, 22)
        Text20.TabIndex = 17012
        Text20.Text = "Text20"
        Text20.Visible = False
        '
        'Text1110
        '
        Text1110.Location = New System.Drawing.Point(485, 471)
        Text1110.Margin = New System.Windows.Forms.Padding(0)
        Text1110.Name = "Text1110"
        Text1110.Size = New System.Drawing.Size(56, 22)
        Text1110.TabIndex = 17011
        Text1110.Text = "TextBox1"
        Text1110.Visible = False
        '
        'Text1109
        '
        Text1109.Location = New System.Drawing.Point(477, 463)
        Text1109.Margin = New System.Windows.Forms.Padding(0)
        Text1109.Name = "Text1109"
        Text1109.Size = New System.Drawing.Size(56, 22)
        Text1109.TabIndex = 17010
        Text1109.Text = "TextBox1"
        Text1109.Visible = False
        '
        'Text1108
        '
        Text1108.Location = New System.Drawing.Point(469, 455)
        Text1108.Margin = New System.Windows.Forms.Padding(0)
        Text1108.Name = "Text1108"
        Text1108.Size = New System.Drawing.Size(56, 22)
        Text1108.TabIndex = 17009
        Text1108.Text = "TextBox1"
        Text1108.Visible = False
        '
        'Text1107
        '
        Text1107.Location = New System.Drawing.Point(461, 447)
        Text1107.Margin = New System.Windows.Forms.Padding(0)
        Text1107.Name = "Text1107"
        Text1107.Size = New System.Drawing.Size(56, 22)
        Text1107.TabIndex = 17008
        Text1107.Text = "TextBox1"
        Text1107.Visible = False
        '
        'Text1106
        '
        Text1106.Location = New System.Drawing.Point(453, 439)
        Text1106.Margin = New System.Windows.Forms.Padding(0)
        Text1106.Name = "Text1106"
        Text1106.Size = New System.Drawing.Size(56, 22)
        Text1106.TabIndex = 17007
        Text1106.Text = "TextBox1"
        Text1106.Visible = False
        '
        'Text1105
        '
        Text1105.Location = New System.Drawing.Point(445, 431)
        Text1105.Margin = New System.Windows.Forms.Padding(0)
        Text1105.Name = "Text1105"
        Text1105.Size = New System.Drawing.Size(56, 22)
        Text1105.TabIndex = 17006
        Text1105.Text = "TextBox1"
        Text1105.Visible = False
        '
        'Text1104
        '
        Text1104.Location = New System.Drawing.Point(437, 423)
        Text1104.Margin = New System.Windows.Forms.Padding(0)
        Text1104.Name = "Text1104"
        Text1104.Size = New System.Drawing.Size(56, 22)
        Text1104.TabIndex = 17005
        Text1104.Text = "TextBox1"
        Text1104.Visible = False
        '
        'Text1103
        '
        Text1103.Location = New System.Drawing.Point(429, 415)
        Text1103.Margin = New System.Windows.Forms.Padding(0)
        Text1103.Name = "Text1103"
        Text1103.Size = New System.Drawing.Size(56, 22)
        Text1103.TabIndex = 17004
        Text1103.Text = "TextBox1"
        Text1103.Visible = False
        '
        'Text1102
        '
        Text1102.Location = New System.Drawing.Point(421, 407)
        Text1102.Margin = New System.Windows.Forms.Padding(0)
        Text1102.Name = "Text1102"
        Text1102.Size = New System.Drawing.Size(56, 22)
        Text1102.TabIndex = 17003
        Text1102.Text = "TextBox1"
        Text1102.Visible = False
        '
        'Text1101
        '
        Text1101.Location = New System.Drawing.Point(413, 399)
        Text1101.Margin = New System.Windows.Forms.Padding(0)
        Text1101.Name = "Text1101"
        Text1101.Size = New System.Drawing.Size(56, 22)
        Text1101.TabIndex = 17002
        Text1101.Text = "TextBox1"
        Text1101.Visible = False
        '
        'Text1100
        '
        Text1100.Location = New System.Drawing.Point(405, 391)
        Text1100.Margin = New System.Windows.Forms.Padding(0)
        Text1100.Name = "Text1100"
        Text1100.Size = New System.Drawing.Size(56, 22)
        Text1100.TabIndex = 17001
        Text1100.Text = "TextBox1"
        Text1100.Visible = False
        '
        'Text199
        '
        Text199.Location = New System.Drawing.Point(397, 383)
        Text199.Margin = New System.Windows.Forms.Padding(0)
        Text199.Name = "Text199"
        Text199.Size = New System.Drawing.Size(56, 22)
        Text199.TabIndex = 17000
        Text199.Text = "TextBox1"
        Text199.Visible = False
        '
        'Text198
        '
        Text198.Location = New System.Drawing.Point(389, 375)
        Text198.Margin = New System.Windows.Forms.Padding(0)
        Text198.Name = "Text198"
        Text198.Size = New System.Drawing.Size(56, 22)
        Text198.TabIndex = 16999
        Text198.Text = "TextBox1"
        Text198.Visible = False
        '
        'Text197
        '
        Text197.Location = New System.Drawing.Point(381, 367)
        Text197.Margin = New System.Windows.Forms.Padding(0)
        Text197.Name = "Text197"
        Text197.Size = New System.Drawing.Size(56, 22)
        Text197.TabIndex = 16998
        Text197.Text = "TextBox1"
        Text197.Visible = False
        '
        'Text196
        '
        Text196.Location = New System.Drawing.Point(373, 359)
        Text196.Margin = New System.Windows.Forms.Padding(0)
        Text196.Name = "Text196"
        Text196.Size = New System.Drawing.Size(56, 22)
        Text196.TabIndex = 16997
        Text196.Text = "TextBox1"
        Text196.Visible = False
        '
        'Text195
        '
        Text195.Location = New System.Drawing.Point(365, 351)
        Text195.Margin = New System.Windows.Forms.Padding(0)
        Text195.Name = "Text195"
        Text195.Size = New System.Drawing.Size(56, 22)
        Text195.TabIndex = 16996
        Text195.Text = "TextBox1"
        Text195.Visible = False
        '
        'Text194
        '
        Text194.Location = New System.Drawing.Point(357, 343)
        Text194.Margin = New System.Windows.Forms.Padding(0)
        Text194.Name = "Text194"
        Text194.Size = New System.Drawing.Size(56, 22)
        Text194.TabIndex = 16995
        Text194.Text = "TextBox1"
        Text194.Visible = False
        '
        'Text193
        '
        Text193.Location = New System.Drawing.Point(349, 335)
        Text193.Margin = New System.Windows.Forms.Padding(0)
        Text193.Name = "Text193"
        Text193.Size = New System.Drawing.Size(56, 22)
        Text193.TabIndex = 16994
        Text193.Text = "TextBox1"
        Text193.Visible = False
        '
        'Text192
        '
        Text192.Location = New System.Drawing.Point(341, 327)
        Text192.Margin = New System.Windows.Forms.Padding(0)
        Text192.Name = "Text192"
        Text192.Size = New System.Drawing.Size(56, 22)
        Text192.TabIndex = 16993
        Text192.Text = "TextBox1"
        Text192.Visible = False
        '
        'Text191
        '
        Text191.Location = New System.Drawing.Point(333, 319)
        Text191.Margin = New System.Windows.Forms.Padding(0)
        Text191.Name = "Text191"
        Text191.Size = New System.Drawing.Size(56, 22)
        Text191.TabIndex = 16992
        Text191.Text = "TextBox1"
        Text191.Visible = False
        '
        'Text190
        '
        Text190.Location = New System.Drawing.Point(325, 311)
        Text190.Margin = New System.Windows.Forms.Padding(0)
        Text190.Name = "Text190"
        Text190.Size = New System.Drawing.Size(56, 22)
        Text190.TabIndex = 16991
        Text190.Text = "TextBox1"
        Text190.Visible = False
        '
        'Text189
        '
        Text189.Location = New System.Drawing.Point(317, 303)
        Text189.Margin = New System.Windows.Forms.Padding(0)
        Text189.Name = "Text189"
        Text189.Size = New System.Drawing.Size(56, 22)
        Text189.TabIndex = 16990
        Text189.Text = "TextBox1"
        Text189.Visible = False
        '
        'Text188
        '
        Text188.Location = New System.Drawing.Point(309, 295)
        Text188.Margin = New System.Windows.Forms.Padding(0)
        Text188.Name = "Text188"
        Text188.Size = New System.Drawing.Size(56, 22)
        Text188.TabIndex = 16989
        Text188.Text = "TextBox1"
        Text188.Visible = False
        '
        'Text187
        '
        Text187.Location = New System.Drawing.Point(301, 287)
        Text187.Margin = New System.Windows.Forms.Padding(0)
        Text187.Name = "Text187"
        Text187.Size = New System.Drawing.Size(56, 22)
        Text187.TabIndex = 16988
        Text187.Text = "TextBox1"
        Text187.Visible = False
        '
        'Text186
        '
        Text186.Location = New System.Drawing.Point(293, 279)
        Text186.Margin = New System.Windows.Forms.Padding(0)
        Text186.Name = "Text186"
        Text186.Size = New System.Drawing.Size(56, 22)
        Text186.TabIndex = 16987
        Text186.Text = "TextBox1"
        Text186.Visible = False
        '
        'Text185
        '
        Text185.Location = New System.Drawing.Point(285, 271)
        Text185.Margin = New System.Windows.Forms.Padding(0)
        Text185.Name = "Text185"
        Text185.Size = New System.Drawing.Size(56, 22)
        Text185.TabIndex = 16986
        Text185.Text = "TextBox1"
        Text185.Visible = False
        '
        'Text184
        '
        Text184.Location = New System.Drawing.Point(277, 263)
        Text184.Margin = New System.Windows.Forms.Padding(0)
        Text184.Name = "Text184"
        Text184.Size = New System.Drawing.Size(56, 22)
        Text184.TabIndex = 16985
        Text184.Text = "TextBox1"
        Text184.Visible = False
        '
        'Text183
        '
        Text183.Location = New System.Drawing.Point(269, 255)
        Text183.Margin = New System.Windows.Forms.Padding(0)
        Text183.Name = "Text183"
        Text183.Size = New System.Drawing.Size(56, 22)
        Text183.TabIndex = 16984
        Text183.Text = "TextBox1"
        Text183.Visible = False
        '
        'Text182
        '
        Text182.Location = New System.Drawing.Point(261, 247)
        Text182.Margin = New System.Windows.Forms.Padding(0)
        Text182.Name = "Text182"
        Text182.Size = New System.Drawing.Size(56, 22)
        Text182.TabIndex = 16983
        Text182.Text = "TextBox1"
        Text182.Visible = False
        '
        'Text181
        '
        Text181.Location = New System.Drawing.Point(253, 239)
        Text181.Margin = New System.Windows.Forms.Padding(0)
        Text181.Name = "Text181"
        Text181.Size = New System.Drawing.Size(56, 22)
        Text181.TabIndex = 16982
        Text181.Text = "TextBox1"
        Text181.Visible = False
        '
        'Text180
        '
        Text180.Location = New System.Drawing.Point(245, 231)
        Text180.Margin = New System.Windows.Forms.Padding(0)
        Text180.Name = "Text180"
        Text180.Size = New System.Drawing.Size(56, 22)
        Text180.TabIndex = 16981
        Text180.Text = "TextBox1"
        Text180.Visible = False
        '
        'Text179
        '
        Text179.Location = New System.Drawing.Point(237, 223)
        Text179.Margin = New System.Windows.Forms.Padding(0)
        Text179.Name = "Text179"
        Text179.Size = New System.Drawing.Size(56, 22)
        Text179.TabIndex = 16980
        Text179.Text = "TextBox1"
        Text179.Visible = False
        '
        'Text178
        '
        Text178.Location = New System.Drawing.Point(229, 215)
        Text178.Margin = New System.Windows.Forms.Padding(0)
        Text178.Name = "Text178"
        Text178.Size = New System.Drawing.Size(56, 22)
        Text178.TabIndex = 16979
        Text178.Text = "TextBox1"
        Text178.Visible = False
        '
        'Text177
        '
        Text177.Location = New System.Drawing.Point(221, 207)
        Text177.Margin = New System.Windows.Forms.Padding(0)
        Text177.Name = "Text177"
        Text177.Size = New System.Drawing.Size(56, 22)
        Text177.TabIndex = 16978
        Text177.Text = "TextBox1"
        Text177.Visible = False
        '
        'Text176
        '
        Text176.Location = New System.Drawing.Point(213, 199)
        Text176.Margin = New System.Windows.Forms.Padding(0)
        Text176.Name = "Text176"
        Text176.Size = New System.Drawing.Size(56, 22)
        Text176.TabIndex = 16977
        Text176.Text = "TextBox1"
        Text176.Visible = False
        '
        'Text175
        '
        Text175.Location = New System.Drawing.Point(205, 191)
        Text175.Margin = New System.Windows.Forms.Padding(0)
        Text175.Name = "Text175"
        Text175.Size = New System.Drawing.Size(56, 22)
        Text175.TabIndex = 16976
        Text175.Text = "TextBox1"
        Text175.Visible = False
        '
        'Text174
        '
        Text174.Location = New System.Drawing.Point(197, 183)
        Text174.Margin = New System.Windows.Forms.Padding(0)
        Text174.Name = "Text174"
        Text174.Size = New System.Drawing.Size(56, 22)
        Text174.TabIndex = 16975
        Text174.Text = "TextBox1"
        Text174.Visible = False
        '
        'Text173
        '
        Text173.Location = New System.Drawing.Point(189, 175)
        Text173.Margin = New System.Windows.Forms.Padding(0)
        Text173.Name = "Text173"
        Text173.Size = New System.Drawing.Size(56, 22)
        Text173.TabIndex = 16974
        Text173.Text = "TextBox1"
        Text173.Visible = False
        '
        'Text172
        '
        Text172.Location = New System.Drawing.Point(181, 167)
        Text172.Margin = New System.Windows.Forms.Padding(0)
        Text172.Name = "Text172"
        Text172.Size = New System.Drawing.Size(56, 22)
        Text172.TabIndex = 16973
        Text172.Text = "TextBox1"
        Text172.Visible = False
        '
        'Text171
        '
        Text171.Location = New System.Drawing.Point(173, 159)
        Text171.Margin = New System.Windows.Forms.Padding(0)
        Text171.Name = "Text171"
        Text171.Size = New System.Drawing.Size(56, 22)
        Text171.TabIndex = 16972
        Text171.Text = "TextBox1"
        Text171.Visible = False
        '
        'Text170
        '
        Text170.Location = New System.Drawing.Point(165, 151)
        Text170.Margin = New System.Windows.Forms.Padding(0)
        Text170.Name = "Text170"
        Text170.Size = New System.Drawing.Size(56, 22)
        Text170.TabIndex = 16971
        Text170.Text = "TextBox1"
        Text170.Visible = False
        '
        'Text169
        '
        Text169.Location = New System.Drawing.Point(157, 143)
        Text169.Margin = New System.Windows.Forms.Padding(0)
        Text169.Name = "Text169"
        Text169.Size = New System.Drawing.Size(56, 22)
        Text169.TabIndex = 16970
        Text169.Text = "TextBox1"
        Text169.Visible = False
        '
        'Text168
        '
        Text168.Location = New System.Drawing.Point(149, 135)
        Text168.Margin = New System.Windows.Forms.Padding(0)
        Text168.Name = "Text168"
        Text168.Size = New System.Drawing.Size(56, 22)
        Text168.TabIndex = 16969
        Text168.Text = "TextBox1"
        Text168.Visible = False
        '
        'Text167
        '
        Text167.Location = New System.Drawing.Point(141, 127)
        Text167.Margin = New System.Windows.Forms.Padding(0)
        Text167.Name = "Text167"
        Text167.Size = New System.Drawing.Size(56, 22)
        Text167.TabIndex = 16968
        Text167.Text = "TextBox1"
        Text167.Visible = False
        '
        'Text166
        '
        Text166.Location = New System.Drawing.Point(133, 119)
        Text166.Margin = New System.Windows.Forms.Padding(0)
        Text166.Name = "Text166"
        Text166.Size = New System.Drawing.Size(56, 22)
        Text166.TabIndex = 16967
        Text166.Text = "TextBox1"
        Text166.Visible = False
        '
        'Text165
        '
        Text165.Location = New System.Drawing.Point(125, 111)
        Text165.Margin = New System.Windows.Forms.Padding(0)
        Text165.Name = "Text165"
        Text165.Size = New System.Drawing.Size(56, 22)
        Text165.TabIndex = 16966
        Text165.Text = "TextBox1"
        Text165.Visible = False
        '
        'Text164
        '
        Text164.Location = New System.Drawing.Point(117, 103)
        Text164.Margin = New System.Windows.Forms.Padding(0)
        Text164.Name = "Text164"
        Text164.Size = New System.Drawing.Size(56, 22)
        Text164.TabIndex = 16965
        Text164.Text = "TextBox1"
        Text164.Visible = False
        '
        'Text163
        '
        Text163.Location = New System.Drawing.Point(109, 95)
        Text163.Margin = New System.Windows.Forms.Padding(0)
        Text163.Name = "Text163"
        Text163.Size = New System.Drawing.Size(56, 22)
        Text163.TabIndex = 16964
        Text163.Text = "TextBox1"
        Text163.Visible = False
        '
        'Text162
        '
        Text162.Location = New System.Drawing.Point(101, 87)
        Text162.Margin = New System.Windows.Forms.Padding(0)
        Text162.Name = "Text162"
        Text162.Size = New System.Drawing.Size(56, 22)
        Text162.TabIndex = 16963
        Text162.Text = "TextBox1"
        Text162.Visible = False
        '
        'Text161
        '
        Text161.Location = New System.Drawing.Point(93, 79)
        Text161.Margin = New System.Windows.Forms.Padding(0)
        Text161.Name = "Text161"
        Text161.Size = New System.Drawing.Size(56, 22)
        Text161.TabIndex = 16962
        Text161.Text = "TextBox1"
        Text161.Visible = False
        '
        'Text160
        '
        Text160.Location = New System.Drawing.Point(85, 71)
        Text160.Margin = New System.Windows.Forms.Padding(0)
        Text160.Name = "Text160"
        Text160.Size = New System.Drawing.Size(56, 22)
        Text160.TabIndex = 16961
        Text160.Text = "TextBox1"
        Text160.Visible = False
        '
        'Text159
        '
        Text159.Location = New System.Drawing.Point(77, 63)
        Text159.Margin = New System.Windows.Forms.Padding(0)
        Text159.Name = "Text159"
        Text159.Size = New System.Drawing.Size(56, 22)
        Text159.TabIndex = 16960
        Text159.Text = "TextBox1"
        Text159.Visible = False
        '
        'Text158
        '
        Text158.Location = New System.Drawing.Point(69, 55)
        Text158.Margin = New System.Windows.Forms.Padding(0)
        Text158.Name = "Text158"
        Text158.Size = New System.Drawing.Size(56, 22)
        Text158.TabIndex = 16959
        Text158.Text = "TextBox1"
        Text158.Visible = False
        '
        'Text157
        '
        Text157.Location = New System.Drawing.Point(61, 47)
        Text157.Margin = New System.Windows.Forms.Padding(0)
        Text157.Name = "Text157"
        Text157.Size = New System.Drawing.Size(56, 22)
        Text157.TabIndex = 16958
        Text157.Text = "TextBox1"
        Text157.Visible = False
        '
        'Text156
        '
        Text156.Location = New System.Drawing.Point(53, 39)
        Text156.Margin = New System.Windows.Forms.Padding(0)
        Text156.Name = "Text156"
        Text156.Size = New System.Drawing.Size(56, 22)
        Text156.TabIndex = 16957
        Text156.Text = "TextBox1"
        Text156.Visible = False
        '
        'Text155
        '
        Text155.Location = New System.Drawing.Point(45, 31)
        Text155.Margin = New System.Windows.Forms.Padding(0)
        Text155.Name = "Text155"
        Text155.Size = New System.Drawing.Size(56, 22)
        Text155.TabIndex = 16956
        Text155.Text = "TextBox1"
        Text155.Visible = False
        '
        'Text154
        '
        Text154.Location = New System.Drawing.Point(37, 23)
        Text154.Margin = New System.Windows.Forms.Padding(0)
        Text154.Name = "Text154"
        Text154.Size = New System.Drawing.Size(56, 22)
        Text154.TabIndex = 16955
        Text154.Text = "TextBox1"
        Text154.Visible = False
        '
        'Text153
        '
        Text153.Location = New System.Drawing.Point(29, 15)
        Text153.Margin = New System.Windows.Forms.Padding(0)
        Text153.Name = "Text153"
        Text153.Size = New System.Drawing.Size(56, 22)
        Text153.TabIndex = 16954
        Text153.Text = "TextBox1"
        Text153.Visible = False
        '
        'Text152
        '
        Text152.Location = New System.Drawing.Point(21, 7)
        Text152.Margin = New System.Windows.Forms.Padding(0)
        Text152.Name = "Text152"
        Text152.Size = New System.Drawing.Size(56, 22)
        Text152.TabIndex = 16953
        Text152.Text = "TextBox1"
        Text152.Visible = False
        '
        'Text151
        '
        Text151.Location = New System.Drawing.Point(13, -1)
        Text151.Margin = New System.Windows.Forms.Padding(0)
        Text151.Name = "Text151"
        Text151.Size = New System.Drawing.Size(56, 22)
        Text151.TabIndex = 16952
        Text151.Text = "TextBox1"
        Text151.Visible = False
        '
        'Text150
        '
        Text150.Location = New System.Drawing.Point(5, -9)
        Text150.Margin = New System.Windows.Forms.Padding(0)
        Text150.Name = "Text150"
        Text150.Size = New System.Drawing.Size(56, 22)
        Text150.TabIndex = 16951
        Text150.Text = "TextBox1"
        Text150.Visible = False
        '
        'Text149
        '
        Text149.Location = New System.Drawing.Point(-3, -17)
        Text149.Margin = New System.Windows.Forms.Padding(0)
        Text149.Name = "Text149"
        Text149.Size = New System.Drawing.Size(56, 22)
        Text149.TabIndex = 16950
        Text149.Text = "TextBox1"
        Text149.Visible = False
        '
        'Text148
        '
        Text148.Location = New System.Drawing.Point(-11, -25)
        Text148.Margin = New System.Windows.Forms.Padding(0)
        Text148.Name = "Text148"
        Text148.Size = New System.Drawing.Size(56, 22)
        Text148.TabIndex = 16949
        Text148.Text = "TextBox1"
        Text148.Visible = False
        '
        'Text147
        '
        Text147.Location = New System.Drawing.Point(711, 698)
        Text147.Margin = New System.Windows.Forms.Padding(0)
        Text147.Name = "Text147"
        Text147.Size = New System.Drawing.Size(56, 22)
        Text147.TabIndex = 16948
        Text147.Text = "TextBox1"
        Text147.Visible = False
        '
        'Text146
        '
        Text146.Location = New System.Drawing.Point(703, 690)
        Text146.Margin = New System.Windows.Forms.Padding(0)
        Text146.Name = "Text146"
        Text146.Size = New System.Drawing.Size(56, 22)
        Text146.TabIndex = 16947
        Text146.Text = "TextBox1"
        Text146.Visible = False
        '
        'Text145
        '
        Text145.Location = New System.Drawing.Point(695, 682)
        Text145.Margin = New System.Windows.Forms.Padding(0)
        Text145.Name = "Text145"
        Text145.Size = New System.Drawing.Size(56, 22)
        Text145.TabIndex = 16946
        Text145.Text = "TextBox1"
        Text145.Visible = False
        '
        'Text144
        '
        Text144.Location = New System.Drawing.Point(687, 674)
        Text144.Margin = New System.Windows.Forms.Padding(0)
        Text144.Name = "Text144"
        Text144.Size = New System.Drawing.Size(56, 22)
        Text144.TabIndex = 16945
        Text144.Text = "TextBox1"
        Text144.Visible = False
        '
        'Text143
        '
        Text143.Location = New System.Drawing.Point(679, 666)
        Text143.Margin = New System.Windows.Forms.Padding(0)
        Text143.Name = "Text143"
        Text143.Size = New System.Drawing.Size(56, 22)
        Text143.TabIndex = 16944
        Text143.Text = "TextBox1"
        Text143.Visible = False
        '
        'Text142
        '
        Text142.Location = New System.Drawing.Point(671, 658)
        Text142.Margin = New System.Windows.Forms.Padding(0)
        Text142.Name = "Text142"
        Text142.Size = New System.Drawing.Size(56, 22)
        Text142.TabIndex = 16943
        Text142.Text = "TextBox1"
        Text142.Visible = False
        '
        'Text141
        '
        Text141.Location = New System.Drawing.Point(663, 650)
        Text141.Margin = New System.Windows.Forms.Padding(0)
        Text141.Name = "Text141"
        Text141.Size = New System.Drawing.Size(56, 22)
        Text141.TabIndex = 16942
        Text141.Text = "TextBox1"
        Text141.Visible = False
        '
        'Text140
        '
        Text140.Location = New System.Drawing.Point(655, 642)
        Text140.Margin = New System.Windows.Forms.Padding(0)
        Text140.Name = "Text140"
        Text140.Size = New System.Drawing.Size(56, 22)
        Text140.TabIndex = 16941
        Text140.Text = "TextBox1"
        Text140.Visible = False
        '
        'Text139
        '
        Text139.Location = New System.Drawing.Point(647, 634)
        Text139.Margin = New System.Windows.Forms.Padding(0)
        Text139.Name = "Text139"
        Text139.Size = New System.Drawing.Size(56, 22)
        Text139.TabIndex = 16940
        Text139.Text = "TextBox1"
        Text139.Visible = False
        '
        'Text138
        '
        Text138.Location = New System.Drawing.Point(639, 626)
        Text138.Margin = New System.Windows.Forms.Padding(0)
        Text138.Name = "Text138"
        Text138.Size = New System.Drawing.Size(56, 22)
        Text138.TabIndex = 16939
        Text138.Text = "TextBox1"
        Text138.Visible = False
        '
        'Text137
        '
        Text137.Location = New System.Drawing.Point(631, 618)
        Text137.Margin = New System.Windows.Forms.Padding(0)
        Text137.Name = "Text137"
        Text137.Size = New System.Drawing.Size(56, 22)
        Text137.TabIndex = 16938
        Text137.Text = "TextBox1"
        Text137.Visible = False
        '
        'Text136
        '
        Text136.Location = New System.Drawing.Point(623, 610)
        Text136.Margin = New System.Windows.Forms.Padding(0)
        Text136.Name = "Text136"
        Text136.Size = New System.Drawing.Size(56, 22)
        Text136.TabIndex = 16937
        Text136.Text = "TextBox1"
        Text136.Visible = False
        '
        'Text135
        '
        Text135.Location = New System.Drawing.Point(615, 602)
        Text135.Margin = New System.Windows.Forms.Padding(0)
        Text135.Name = "Text135"
        Text135.Size = New System.Drawing.Size(56, 22)
        Text135.TabIndex = 16936
        Text135.Text = "TextBox1"
        Text135.Visible = False
        '
        'Text134
        '
        Text134.Location = New System.Drawing.Point(607, 594)
        Text134.Margin = New System.Windows.Forms.Padding(0)
        Text134.Name = "Text134"
        Text134.Size = New System.Drawing.Size(56, 22)
        Text134.TabIndex = 16935
        Text134.Text = "TextBox1"
        Text134.Visible = False
        '
        'Text133
        '
        Text133.Location = New System.Drawing.Point(599, 586)
        Text133.Margin = New System.Windows.Forms.Padding(0)
        Text133.Name = "Text133"
        Text133.Size = New System.Drawing.Size(56, 22)
        Text133.TabIndex = 16934
        Text133.Text = "TextBox1"
        Text133.Visible = False
        '
        'Text132
        '
        Text132.Location = New System.Drawing.Point(591, 578)
        Text132.Margin = New System.Windows.Forms.Padding(0)
        Text132.Name = "Text132"
        Text132.Size = New System.Drawing.Size(56, 22)
        Text132.TabIndex = 16933
        Text132.Text = "TextBox1"
        Text132.Visible = False
        '
        'Text131
        '
        Text131.Location = New System.Drawing.Point(583, 570)
        Text131.Margin = New System.Windows.Forms.Padding(0)
        Text131.Name = "Text131"
        Text131.Size = New System.Drawing.Size(56, 22)
        Text131.TabIndex = 16932
        Text131.Text = "TextBox1"
        Text131.Visible = False
        '
        'Text130
        '
        Text130.Location = New System.Drawing.Point(575, 562)
        Text130.Margin = New System.Windows.Forms.Padding(0)
        Text130.Name = "Text130"
        Text130.Size = New System.Drawing.Size(56, 22)
        Text130.TabIndex = 16931
        Text130.Text = "TextBox1"
        Text130.Visible = False
        '
        'Text129
        '
        Text129.Location = New System.Drawing.Point(567, 554)
        Text129.Margin = New System.Windows.Forms.Padding(0)
        Text129.Name = "Text129"
        Text129.Size = New System.Drawing.Size(56, 22)
        Text129.TabIndex = 16930
        Text129.Text = "TextBox1"
        Text129.Visible = False
        '
        'Text128
        '
        Text128.Location = New System.Drawing.Point(559, 546)
        Text128.Margin = New System.Windows.Forms.Padding(0)
        Text128.Name = "Text128"
        Text128.Size = New System.Drawing.Size(56, 22)
        Text128.TabIndex = 16929
        Text128.Text = "TextBox1"
        Text128.Visible = False
        '
        'Text127
        '
        Text127.Location = New System.Drawing.Point(551, 538)
        Text127.Margin = New System.Windows.Forms.Padding(0)
        Text127.Name = "Text127"
        Text127.Size = New System.Drawing.Size(56, 22)
        Text127.TabIndex = 16928
        Text127.Text = "TextBox1"
        Text127.Visible = False
        '
        'Text126
        '
        Text126.Location = New System.Drawing.Point(543, 530)
        Text126.Margin = New System.Windows.Forms.Padding(0)
        Text126.Name = "Text126"
        Text126.Size = New System.Drawing.Size(56, 22)
        Text126.TabIndex = 16927
        Text126.Text = "TextBox1"
        Text126.Visible = False
        '
        'Text125
        '
        Text125.Location = New System.Drawing.Point(535, 522)
        Text125.Margin = New System.Windows.Forms.Padding(0)
        Text125.Name = "Text125"
        Text125.Size = New System.Drawing.Size(56, 22)
        Text125.TabIndex = 16926
        Text125.Text = "TextBox1"
        Text125.Visible = False
        '
        'Text124
        '
        Text124.Location = New System.Drawing.Point(527, 514)
        Text124.Margin = New System.Windows.Forms.Padding(0)
        Text124.Name = "Text124"
        Text124.Size = New System.Drawing.Size(56, 22)
        Text124.TabIndex = 16925
        Text124.Text = "TextBox1"
        Text124.Visible = False
        '
        'Text123
        '
        Text123.Location = New System.Drawing.Point(519, 506)
        Text123.Margin = New System.Windows.Forms.Padding(0)
        Text123.Name = "Text123"
        Text123.Size = New System.Drawing.Size(56, 22)
        Text123.TabIndex = 16924
        Text123.Text = "TextBox1"
        Text123.Visible = False
        '
        'Text122
        '
        Text122.Location = New System.Drawing.Point(511, 498)
        Text122.Margin = New System.Windows.Forms.Padding(0)
        Text122.Name = "Text122"
        Text122.Size = New System.Drawing.Size(56, 22)
        Text122.TabIndex = 16923
        Text122.Text = "TextBox1"
        Text122.Visible = False
        '
        'Text121
        '
        Text121.Location = New System.Drawing.Point(503, 490)
        Text121.Margin = New System.Windows.Forms.Padding(0)
        Text121.Name = "Text121"
        Text121.Size = New System.Drawing.Size(56, 22)
        Text121.TabIndex = 16922
        Text121.Text = "TextBox1"
        Text121.Visible = False
        '
        'Text120
        '
        Text120.Location = New System.Drawing.Point(495, 482)
        Text120.Margin = New System.Windows.Forms.Padding(0)
        Text120.Name = "Text120"
        Text120.Size = New System.Drawing.Size(56, 22)
        Text120.TabIndex = 16921
        Text120.Text = "TextBox1"
        Text120.Visible = False
        '
        'Text119
        '
        Text119.Location = New System.Drawing.Point(487, 474)
        Text119.Margin = New System.Windows.Forms.Padding(0)
        Text119.Name = "Text119"
        Text119.Size = New System.Drawing.Size(56, 22)
        Text119.TabIndex = 16920
        Text119.Text = "TextBox1"
        Text119.Visible = False
        '
        'Text118
        '
        Text118.Location = New System.Drawing.Point(479, 466)
        Text118.Margin = New System.Windows.Forms.Padding(0)
        Text118.Name = "Text118"
        Text118.Size = New System.Drawing.Size(56, 22)
        Text118.TabIndex = 16919
        Text118.Text = "TextBox1"
        Text118.Visible = False
        '
        'Text117
        '
        Text117.Location = New System.Drawing.Point(471, 458)
        Text117.Margin = New System.Windows.Forms.Padding(0)
        Text117.Name = "Text117"
        Text117.Size = New System.Drawing.Size(56, 22)
        Text117.TabIndex = 16918
        Text117.Text = "TextBox1"
        Text117.Visible = False
        '
        'Text116
        '
        Text116.Location = New System.Drawing.Point(463, 450)
        Text116.Margin = New System.Windows.Forms.Padding(0)
        Text116.Name = "Text116"
        Text116.Size = New System.Drawing.Size(56, 22)
        Text116.TabIndex = 16917
        Text116.Text = "TextBox1"
        Text116.Visible = False
        '
        'Text115
        '
        Text115.Location = New System.Drawing.Point(455, 442)
        Text115.Margin = New System.Windows.Forms.Padding(0)
        Text115.Name = "Text115"
        Text115.Size = New System.Drawing.Size(56, 22)
        Text115.TabIndex = 16916
        Text115.Text = "TextBox1"
        Text115.Visible = False
        '
        'Text114
        '
        Text114.Location = New System.Drawing.Point(447, 434)
        Text114.Margin = New System.Windows.Forms.Padding(0)
        Text114.Name = "Text114"
        Text114.Size = New System.Drawing.Size(56, 22)
        Text114.TabIndex = 16915
        Text114.Text = "TextBox1"
        Text114.Visible = False
        '
        'Text113
        '
        Text113.Location = New System.Drawing.Point(439, 426)
        Text113.Margin = New System.Windows.Forms.Padding(0)
        Text113.Name = "Text113"
        Text113.Size = New System.Drawing.Size(56, 22)
        Text113.TabIndex = 16914
        Text113.Text = "TextBox1"
        Text113.Visible = False
        '
        'Text112
        '
        Text112.Location = New System.Drawing.Point(431, 418)
        Text112.Margin = New System.Windows.Forms.Padding(0)
        Text112.Name = "Text112"
        Text112.Size = New System.Drawing.Size(56, 22)
        Text112.TabIndex = 16913
        Text112.Text = "TextBox1"
        Text112.Visible = False
        '
        'Text111
        '
        Text111.Location = New System.Drawing.Point(423, 410)
        Text111.Margin = New System.Windows.Forms.Padding(0)
        Text111.Name = "Text111"
        Text111.Size = New System.Drawing.Size(56, 22)
        Text111.TabIndex = 16912
        Text111.Text = "TextBox1"
        Text111.Visible = False
        '
        'Text110
        '
        Text110.Location = New System.Drawing.Point(415, 402)
        Text110.Margin = New System.Windows.Forms.Padding(0)
        Text110.Name = "Text110"
        Text110.Size = New System.Drawing.Size(56, 22)
        Text110.TabIndex = 16911
        Text110.Text = "TextBox1"
        Text110.Visible = False
        '
        'Text19
        '
        Text19.Location = New System.Drawing.Point(407, 394)
        Text19.Margin = New System.Windows.Forms.Padding(0)
        Text19.Name = "Text19"
        Text19.Size = New System.Drawing.Size(56, 22)
        Text19.TabIndex = 16910
        Text19.Text = "TextBox1"
        Text19.Visible = False
        '
        'Text18
        '
        Text18.Location = New System.Drawing.Point(399, 386)
        Text18.Margin = New System.Windows.Forms.Padding(0)
        Text18.Name = "Text18"
        Text18.Size = New System.Drawing.Size(56, 22)
        Text18.TabIndex = 16909
        Text18.Text = "TextBox1"
        Text18.Visible = False
        '
        'Text17
        '
        Text17.Location = New System.Drawing.Point(391, 378)
        Text17.Margin = New System.Windows.Forms.Padding(0)
        Text17.Name = "Text17"
        Text17.Size = New System.Drawing.Size(56, 22)
        Text17.TabIndex = 16908
        Text17.Text = "TextBox1"
        Text17.Visible = False
        '
        'Text16
        '
        Text16.Location = New System.Drawing.Point(383, 370)
        Text16.Margin = New System.Windows.Forms.Padding(0)
        Text16.Name = "Text16"
        Text16.Size = New System.Drawing.Size(56, 22)
        Text16.TabIndex = 16907
        Text16.Text = "TextBox1"
        Text16.Visible = False
        '
        'Text15
        '
        Text15.Location = New System.Drawing.Point(375, 362)
        Text15.Margin = New System.Windows.Forms.Padding(0)
        Text15.Name = "Text15"
        Text15.Size = New System.Drawing.Size(56, 22)
        Text15.TabIndex = 16906
        Text15.Text = "TextBox1"
        Text15.Visible = False
        '
        'Text14
        '
        Text14.Location = New System.Drawing.Point(367, 354)
        Text14.Margin = New System.Windows.Forms.Padding(0)
        Text14.Name = "Text14"
        Text14.Size = New System.Drawing.Size(56, 22)
        Text14.TabIndex = 16905
        Text14.Text = "TextBox1"
        Text14.Visible = False
        '
        'Text13
        '
        Text13.Location = New System.Drawing.Point(359, 346)
        Text13.Margin = New System.Windows.Forms.Padding(0)
        Text13.Name = "Text13"
        Text13.Size = New System.Drawing.Size(56, 22)
        Text13.TabIndex = 16904
        Text13.Text = "TextBox1"
        Text13.Visible = False
        '
        'Label18
        '
        Label18.AutoSize = True
    End Sub

End Class
