Partial Class ExpPkInvPSpecial
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        '
        'Text317
        '
        Me.Text317.Size = New System.Drawing.Size(59, 22)
        Me.Text317.TabIndex = 15976
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text316
        '
        Me.Text316.Location = New System.Drawing.Point(462, 450)
        Me.Text316.Margin = New System.Windows.Forms.Padding(0)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(59, 22)
        Me.Text316.TabIndex = 15975
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text315
        '
        Me.Text315.Location = New System.Drawing.Point(454, 442)
        Me.Text315.Margin = New System.Windows.Forms.Padding(0)
        Me.Text315.Name = "Text315"
        Me.Text315.Size = New System.Drawing.Size(59, 22)
        Me.Text315.TabIndex = 15974
        Me.Text315.Text = "TextBox1"
        Me.Text315.Visible = False
        '
        'Text314
        '
        Me.Text314.Location = New System.Drawing.Point(446, 434)
        Me.Text314.Margin = New System.Windows.Forms.Padding(0)
        Me.Text314.Name = "Text314"
        Me.Text314.Size = New System.Drawing.Size(59, 22)
        Me.Text314.TabIndex = 15973
        Me.Text314.Text = "TextBox1"
        Me.Text314.Visible = False
        '
        'Text313
        '
        Me.Text313.Location = New System.Drawing.Point(438, 426)
        Me.Text313.Margin = New System.Windows.Forms.Padding(0)
        Me.Text313.Name = "Text313"
        Me.Text313.Size = New System.Drawing.Size(59, 22)
        Me.Text313.TabIndex = 15972
        Me.Text313.Text = "TextBox1"
        Me.Text313.Visible = False
        '
        'Text312
        '
        Me.Text312.Location = New System.Drawing.Point(430, 418)
        Me.Text312.Margin = New System.Windows.Forms.Padding(0)
        Me.Text312.Name = "Text312"
        Me.Text312.Size = New System.Drawing.Size(59, 22)
        Me.Text312.TabIndex = 15971
        Me.Text312.Text = "TextBox1"
        Me.Text312.Visible = False
        '
        'Text311
        '
        Me.Text311.Location = New System.Drawing.Point(422, 410)
        Me.Text311.Margin = New System.Windows.Forms.Padding(0)
        Me.Text311.Name = "Text311"
        Me.Text311.Size = New System.Drawing.Size(59, 22)
        Me.Text311.TabIndex = 15970
        Me.Text311.Text = "TextBox1"
        Me.Text311.Visible = False
        '
        'Text310
        '
        Me.Text310.Location = New System.Drawing.Point(414, 402)
        Me.Text310.Margin = New System.Windows.Forms.Padding(0)
        Me.Text310.Name = "Text310"
        Me.Text310.Size = New System.Drawing.Size(59, 22)
        Me.Text310.TabIndex = 15969
        Me.Text310.Text = "TextBox1"
        Me.Text310.Visible = False
        '
        'Text39
        '
        Me.Text39.Location = New System.Drawing.Point(406, 394)
        Me.Text39.Margin = New System.Windows.Forms.Padding(0)
        Me.Text39.Name = "Text39"
        Me.Text39.Size = New System.Drawing.Size(59, 22)
        Me.Text39.TabIndex = 15968
        Me.Text39.Text = "TextBox1"
        Me.Text39.Visible = False
        '
        'Text38
        '
        Me.Text38.Location = New System.Drawing.Point(398, 386)
        Me.Text38.Margin = New System.Windows.Forms.Padding(0)
        Me.Text38.Name = "Text38"
        Me.Text38.Size = New System.Drawing.Size(59, 22)
        Me.Text38.TabIndex = 15967
        Me.Text38.Text = "TextBox1"
        Me.Text38.Visible = False
        '
        'Text37
        '
        Me.Text37.Location = New System.Drawing.Point(390, 378)
        Me.Text37.Margin = New System.Windows.Forms.Padding(0)
        Me.Text37.Name = "Text37"
        Me.Text37.Size = New System.Drawing.Size(59, 22)
        Me.Text37.TabIndex = 15966
        Me.Text37.Text = "TextBox1"
        Me.Text37.Visible = False
        '
        'Text36
        '
        Me.Text36.Location = New System.Drawing.Point(382, 370)
        Me.Text36.Margin = New System.Windows.Forms.Padding(0)
        Me.Text36.Name = "Text36"
        Me.Text36.Size = New System.Drawing.Size(59, 22)
        Me.Text36.TabIndex = 15965
        Me.Text36.Text = "TextBox1"
        Me.Text36.Visible = False
        '
        'Text35
        '
        Me.Text35.Location = New System.Drawing.Point(374, 362)
        Me.Text35.Margin = New System.Windows.Forms.Padding(0)
        Me.Text35.Name = "Text35"
        Me.Text35.Size = New System.Drawing.Size(59, 22)
        Me.Text35.TabIndex = 15964
        Me.Text35.Text = "TextBox1"
        Me.Text35.Visible = False
        '
        'Text34
        '
        Me.Text34.Location = New System.Drawing.Point(366, 354)
        Me.Text34.Margin = New System.Windows.Forms.Padding(0)
        Me.Text34.Name = "Text34"
        Me.Text34.Size = New System.Drawing.Size(59, 22)
        Me.Text34.TabIndex = 15963
        Me.Text34.Text = "TextBox1"
        Me.Text34.Visible = False
        '
        'Text33
        '
        Me.Text33.Location = New System.Drawing.Point(358, 346)
        Me.Text33.Margin = New System.Windows.Forms.Padding(0)
        Me.Text33.Name = "Text33"
        Me.Text33.Size = New System.Drawing.Size(59, 22)
        Me.Text33.TabIndex = 15962
        Me.Text33.Text = "TextBox1"
        Me.Text33.Visible = False
        '
        'Text32
        '
        Me.Text32.Location = New System.Drawing.Point(350, 338)
        Me.Text32.Margin = New System.Windows.Forms.Padding(0)
        Me.Text32.Name = "Text32"
        Me.Text32.Size = New System.Drawing.Size(59, 22)
        Me.Text32.TabIndex = 15961
        Me.Text32.Text = "TextBox1"
        Me.Text32.Visible = False
        '
        'Text31
        '
        Me.Text31.Location = New System.Drawing.Point(342, 330)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 15960
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text30
        '
        Me.Text30.Location = New System.Drawing.Point(454, 191)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 15959
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(5, -9)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 15958
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(-3, -17)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 15957
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(-11, -25)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 15956
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(709, 698)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 15955
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(589, 578)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 15940
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(701, 690)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 15954
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(693, 682)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 15953
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(685, 674)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 15952
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(677, 666)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 15951
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(669, 658)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 15950
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(661, 650)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 15949
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(653, 642)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 15948
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(645, 634)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 15947
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(637, 626)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 15946
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(629, 618)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 15945
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(621, 610)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 15944
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(613, 602)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 15943
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(605, 594)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 15942
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(597, 586)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 15941
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(581, 570)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 15939
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(573, 562)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 15938
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(565, 554)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 15937
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(557, 546)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 15936
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(549, 538)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 15935
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(541, 530)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 15934
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(533, 522)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 15933
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(525, 514)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 15932
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(517, 506)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 15931
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(509, 498)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 15930
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(501, 490)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 15929
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(493, 482)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 15928
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(485, 474)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 15927
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(477, 466)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 15926
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(469, 458)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 15925
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(461, 450)
        Me.Text216.Margin = New System.Windows.Forms.Padding(0)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(60, 22)
        Me.Text216.TabIndex = 15924
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        '
        'Text215
        '
        Me.Text215.Location = New System.Drawing.Point(453, 442)
        Me.Text215.Margin = New System.Windows.Forms.Padding(0)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(60, 22)
        Me.Text215.TabIndex = 15923
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(445, 434)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(60, 22)
        Me.Text214.TabIndex = 15922
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(437, 426)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(60, 22)
        Me.Text213.TabIndex = 15921
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(429, 418)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(60, 22)
        Me.Text212.TabIndex = 15920
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(421, 410)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(60, 22)
        Me.Text211.TabIndex = 15919
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(413, 402)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(60, 22)
        Me.Text210.TabIndex = 15918
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(405, 394)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(60, 22)
        Me.Text29.TabIndex = 15917
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(397, 386)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(60, 22)
        Me.Text28.TabIndex = 15916
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(389, 378)
        Me.Text27.Margin = New System.Windows.Forms.Padding(0)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(60, 22)
        Me.Text27.TabIndex = 15915
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(381, 370)
        Me.Text26.Margin = New System.Windows.Forms.Padding(0)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(60, 22)
        Me.Text26.TabIndex = 15914
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(373, 362)
        Me.Text25.Margin = New System.Windows.Forms.Padding(0)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(60, 22)
        Me.Text25.TabIndex = 15913
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(365, 354)
        Me.Text24.Margin = New System.Windows.Forms.Padding(0)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(60, 22)
        Me.Text24.TabIndex = 15912
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(357, 346)
        Me.Text23.Margin = New System.Windows.Forms.Padding(0)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(60, 22)
        Me.Text23.TabIndex = 15911
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(349, 338)
        Me.Text22.Margin = New System.Windows.Forms.Padding(0)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(60, 22)
        Me.Text22.TabIndex = 15910
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(341, 330)
        Me.Text21.Margin = New System.Windows.Forms.Padding(0)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(60, 22)
        Me.Text21.TabIndex = 15909
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(451, 170)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(60, 22)
        Me.Text20.TabIndex = 15908
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Text1110
        '
        Me.Text1110.Location = New System.Drawing.Point(485, 471)
        Me.Text1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1110.Name = "Text1110"
        Me.Text1110.Size = New System.Drawing.Size(56, 22)
        Me.Text1110.TabIndex = 15907
        Me.Text1110.Text = "TextBox1"
        Me.Text1110.Visible = False
        '
        'Text1109
        '
        Me.Text1109.Location = New System.Drawing.Point(477, 463)
        Me.Text1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1109.Name = "Text1109"
        Me.Text1109.Size = New System.Drawing.Size(56, 22)
        Me.Text1109.TabIndex = 15906
        Me.Text1109.Text = "TextBox1"
        Me.Text1109.Visible = False
        '
        'Text1108
        '
        Me.Text1108.Location = New System.Drawing.Point(469, 455)
        Me.Text1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1108.Name = "Text1108"
        Me.Text1108.Size = New System.Drawing.Size(56, 22)
        Me.Text1108.TabIndex = 15905
        Me.Text1108.Text = "TextBox1"
        Me.Text1108.Visible = False
        '
        'Text1107
        '
        Me.Text1107.Location = New System.Drawing.Point(461, 447)
        Me.Text1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1107.Name = "Text1107"
        Me.Text1107.Size = New System.Drawing.Size(56, 22)
        Me.Text1107.TabIndex = 15904
        Me.Text1107.Text = "TextBox1"
        Me.Text1107.Visible = False
        '
        'Text1106
        '
        Me.Text1106.Location = New System.Drawing.Point(453, 439)
        Me.Text1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1106.Name = "Text1106"
        Me.Text1106.Size = New System.Drawing.Size(56, 22)
        Me.Text1106.TabIndex = 15903
        Me.Text1106.Text = "TextBox1"
        Me.Text1106.Visible = False
        '
        'Text1105
        '
        Me.Text1105.Location = New System.Drawing.Point(445, 431)
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 15902
        Me.Text1105.Text = "TextBox1"
        Me.Text1105.Visible = False
        '
        'Text1104
        '
        Me.Text1104.Location = New System.Drawing.Point(437, 423)
        Me.Text1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1104.Name = "Text1104"
        Me.Text1104.Size = New System.Drawing.Size(56, 22)
        Me.Text1104.TabIndex = 15901
        Me.Text1104.Text = "TextBox1"
        Me.Text1104.Visible = False
        '
        'Text1103
        '
        Me.Text1103.Location = New System.Drawing.Point(429, 415)
        Me.Text1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1103.Name = "Text1103"
        Me.Text1103.Size = New System.Drawing.Size(56, 22)
        Me.Text1103.TabIndex = 15900
        Me.Text1103.Text = "TextBox1"
        Me.Text1103.Visible = False
        '
        'Text1102
        '
        Me.Text1102.Location = New System.Drawing.Point(421, 407)
        Me.Text1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1102.Name = "Text1102"
        Me.Text1102.Size = New System.Drawing.Size(56, 22)
        Me.Text1102.TabIndex = 15899
        Me.Text1102.Text = "TextBox1"
        Me.Text1102.Visible = False
        '
        'Text1101
        '
        Me.Text1101.Location = New System.Drawing.Point(413, 399)
        Me.Text1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1101.Name = "Text1101"
        Me.Text1101.Size = New System.Drawing.Size(56, 22)
        Me.Text1101.TabIndex = 15898
        Me.Text1101.Text = "TextBox1"
        Me.Text1101.Visible = False
        '
        'Text1100
        '
        Me.Text1100.Location = New System.Drawing.Point(405, 391)
        Me.Text1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1100.Name = "Text1100"
        Me.Text1100.Size = New System.Drawing.Size(56, 22)
        Me.Text1100.TabIndex = 15897
        Me.Text1100.Text = "TextBox1"
        Me.Text1100.Visible = False
        '
        'Text199
        '
        Me.Text199.Location = New System.Drawing.Point(397, 383)
        Me.Text199.Margin = New System.Windows.Forms.Padding(0)
        Me.Text199.Name = "Text199"
        Me.Text199.Size = New System.Drawing.Size(56, 22)
        Me.Text199.TabIndex = 15896
        Me.Text199.Text = "TextBox1"
        Me.Text199.Visible = False
        '
        'Text198
        '
        Me.Text198.Location = New System.Drawing.Point(389, 375)
        Me.Text198.Margin = New System.Windows.Forms.Padding(0)
        Me.Text198.Name = "Text198"
        Me.Text198.Size = New System.Drawing.Size(56, 22)
        Me.Text198.TabIndex = 15895
        Me.Text198.Text = "TextBox1"
        Me.Text198.Visible = False
        '
        'Text197
        '
        Me.Text197.Location = New System.Drawing.Point(381, 367)
        Me.Text197.Margin = New System.Windows.Forms.Padding(0)
        Me.Text197.Name = "Text197"
        Me.Text197.Size = New System.Drawing.Size(56, 22)
        Me.Text197.TabIndex = 15894
        Me.Text197.Text = "TextBox1"
        Me.Text197.Visible = False
        '
        'Text196
        '
        Me.Text196.Location = New System.Drawing.Point(373, 359)
        Me.Text196.Margin = New System.Windows.Forms.Padding(0)
        Me.Text196.Name = "Text196"
        Me.Text196.Size = New System.Drawing.Size(56, 22)
        Me.Text196.TabIndex = 15893
        Me.Text196.Text = "TextBox1"
        Me.Text196.Visible = False
        '
        'Text195
        '
        Me.Text195.Location = New System.Drawing.Point(365, 351)
        Me.Text195.Margin = New System.Windows.Forms.Padding(0)
        Me.Text195.Name = "Text195"
        Me.Text195.Size = New System.Drawing.Size(56, 22)
        Me.Text195.TabIndex = 15892
        Me.Text195.Text = "TextBox1"
        Me.Text195.Visible = False
        '
        'Text194
        '
        Me.Text194.Location = New System.Drawing.Point(357, 343)
        Me.Text194.Margin = New System.Windows.Forms.Padding(0)
        Me.Text194.Name = "Text194"
        Me.Text194.Size = New System.Drawing.Size(56, 22)
        Me.Text194.TabIndex = 15891
        Me.Text194.Text = "TextBox1"
        Me.Text194.Visible = False
        '
        'Text193
        '
        Me.Text193.Location = New System.Drawing.Point(349, 335)
        Me.Text193.Margin = New System.Windows.Forms.Padding(0)
        Me.Text193.Name = "Text193"
        Me.Text193.Size = New System.Drawing.Size(56, 22)
        Me.Text193.TabIndex = 15890
        Me.Text193.Text = "TextBox1"
        Me.Text193.Visible = False
        '
        'Text192
        '
        Me.Text192.Location = New System.Drawing.Point(341, 327)
        Me.Text192.Margin = New System.Windows.Forms.Padding(0)
        Me.Text192.Name = "Text192"
        Me.Text192.Size = New System.Drawing.Size(56, 22)
        Me.Text192.TabIndex = 15889
        Me.Text192.Text = "TextBox1"
        Me.Text192.Visible = False
        '
        'Text191
        '
        Me.Text191.Location = New System.Drawing.Point(333, 319)
        Me.Text191.Margin = New System.Windows.Forms.Padding(0)
        Me.Text191.Name = "Text191"
        Me.Text191.Size = New System.Drawing.Size(56, 22)
        Me.Text191.TabIndex = 15888
        Me.Text191.Text = "TextBox1"
        Me.Text191.Visible = False
        '
        'Text190
        '
        Me.Text190.Location = New System.Drawing.Point(325, 311)
        Me.Text190.Margin = New System.Windows.Forms.Padding(0)
        Me.Text190.Name = "Text190"
        Me.Text190.Size = New System.Drawing.Size(56, 22)
        Me.Text190.TabIndex = 15887
        Me.Text190.Text = "TextBox1"
        Me.Text190.Visible = False
        '
        'Text189
        '
        Me.Text189.Location = New System.Drawing.Point(317, 303)
        Me.Text189.Margin = New System.Windows.Forms.Padding(0)
        Me.Text189.Name = "Text189"
        Me.Text189.Size = New System.Drawing.Size(56, 22)
        Me.Text189.TabIndex = 15886
        Me.Text189.Text = "TextBox1"
        Me.Text189.Visible = False
        '
        'Text188
        '
        Me.Text188.Location = New System.Drawing.Point(309, 295)
        Me.Text188.Margin = New System.Windows.Forms.Padding(0)
        Me.Text188.Name = "Text188"
        Me.Text188.Size = New System.Drawing.Size(56, 22)
        Me.Text188.TabIndex = 15885
        Me.Text188.Text = "TextBox1"
        Me.Text188.Visible = False
        '
        'Text187
        '
        Me.Text187.Location = New System.Drawing.Point(301, 287)
        Me.Text187.Margin = New System.Windows.Forms.Padding(0)
        Me.Text187.Name = "Text187"
        Me.Text187.Size = New System.Drawing.Size(56, 22)
        Me.Text187.TabIndex = 15884
        Me.Text187.Text = "TextBox1"
        Me.Text187.Visible = False
        '
        'Text186
        '
        Me.Text186.Location = New System.Drawing.Point(293, 279)
        Me.Text186.Margin = New System.Windows.Forms.Padding(0)
        Me.Text186.Name = "Text186"
        Me.Text186.Size = New System.Drawing.Size(56, 22)
        Me.Text186.TabIndex = 15883
        Me.Text186.Text = "TextBox1"
        Me.Text186.Visible = False
        '
        'Text185
        '
        Me.Text185.Location = New System.Drawing.Point(285, 271)
        Me.Text185.Margin = New System.Windows.Forms.Padding(0)
        Me.Text185.Name = "Text185"
        Me.Text185.Size = New System.Drawing.Size(56, 22)
        Me.Text185.TabIndex = 15882
        Me.Text185.Text = "TextBox1"
        Me.Text185.Visible = False
        '
        'Text184
        '
        Me.Text184.Location = New System.Drawing.Point(277, 263)
        Me.Text184.Margin = New System.Windows.Forms.Padding(0)
        Me.Text184.Name = "Text184"
        Me.Text184.Size = New System.Drawing.Size(56, 22)
        Me.Text184.TabIndex = 15881
        Me.Text184.Text = "TextBox1"
        Me.Text184.Visible = False
        '
        'Text183
        '
        Me.Text183.Location = New System.Drawing.Point(269, 255)
        Me.Text183.Margin = New System.Windows.Forms.Padding(0)
        Me.Text183.Name = "Text183"
        Me.Text183.Size = New System.Drawing.Size(56, 22)
        Me.Text183.TabIndex = 15880
        Me.Text183.Text = "TextBox1"
        Me.Text183.Visible = False
        '
        'Text182
        '
        Me.Text182.Location = New System.Drawing.Point(261, 247)
        Me.Text182.Margin = New System.Windows.Forms.Padding(0)
        Me.Text182.Name = "Text182"
        Me.Text182.Size = New System.Drawing.Size(56, 22)
        Me.Text182.TabIndex = 15879
        Me.Text182.Text = "TextBox1"
        Me.Text182.Visible = False
        '
        'Text181
        '
        Me.Text181.Location = New System.Drawing.Point(253, 239)
        Me.Text181.Margin = New System.Windows.Forms.Padding(0)
        Me.Text181.Name = "Text181"
        Me.Text181.Size = New System.Drawing.Size(56, 22)
        Me.Text181.TabIndex = 15878
        Me.Text181.Text = "TextBox1"
        Me.Text181.Visible = False
        '
        'Text180
        '
        Me.Text180.Location = New System.Drawing.Point(245, 231)
        Me.Text180.Margin = New System.Windows.Forms.Padding(0)
        Me.Text180.Name = "Text180"
        Me.Text180.Size = New System.Drawing.Size(56, 22)
        Me.Text180.TabIndex = 15877
        Me.Text180.Text = "TextBox1"
        Me.Text180.Visible = False
        '
        'Text179
        '
        Me.Text179.Location = New System.Drawing.Point(237, 223)
        Me.Text179.Margin = New System.Windows.Forms.Padding(0)
        Me.Text179.Name = "Text179"
        Me.Text179.Size = New System.Drawing.Size(56, 22)
        Me.Text179.TabIndex = 15876
        Me.Text179.Text = "TextBox1"
        Me.Text179.Visible = False
        '
        'Text178
        '
        Me.Text178.Location = New System.Drawing.Point(229, 215)
        Me.Text178.Margin = New System.Windows.Forms.Padding(0)
        Me.Text178.Name = "Text178"
        Me.Text178.Size = New System.Drawing.Size(56, 22)
        Me.Text178.TabIndex = 15875
        Me.Text178.Text = "TextBox1"
        Me.Text178.Visible = False
        '
        'Text177
        '
        Me.Text177.Location = New System.Drawing.Point(221, 207)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 15874
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(213, 199)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15873
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(205, 191)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15872
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(197, 183)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15871
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(189, 175)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15870
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(181, 167)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15869
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(173, 159)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15868
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(165, 151)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15867
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(157, 143)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15866
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(149, 135)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15865
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(141, 127)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15864
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(133, 119)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15863
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(125, 111)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15862
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(117, 103)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15861
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(109, 95)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15860
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(101, 87)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15859
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(93, 79)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15858
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(85, 71)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15857
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(77, 63)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15856
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(69, 55)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15855
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(61, 47)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15854
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(53, 39)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15853
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(45, 31)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15852
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(37, 23)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15851
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(29, 15)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15850
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(21, 7)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15849
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(13, -1)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15848
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(5, -9)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15847
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(-3, -17)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15846
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(-11, -25)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15845
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(711, 698)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15844
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(703, 690)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15843
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(695, 682)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15842
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(687, 674)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15841
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(679, 666)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15840
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(671, 658)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15839
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(663, 650)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15838
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(655, 642)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15837
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(647, 634)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15836
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(639, 626)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15835
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(631, 618)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15834
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(623, 610)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15833
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(615, 602)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 15832
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(607, 594)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 15831
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(599, 586)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 15830
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(591, 578)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 15829
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(583, 570)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 15828
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(575, 562)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 15827
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(567, 554)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 15826
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(559, 546)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 15825
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(551, 538)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 15824
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(543, 530)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 15823
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(535, 522)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 15822
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(527, 514)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 15821
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(519, 506)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 15820
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(511, 498)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 15819
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(503, 490)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 15818
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(495, 482)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 15817
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(487, 474)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 15816
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(479, 466)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 15815
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(471, 458)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 15814
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(463, 450)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 15813
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(455, 442)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 15812
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(447, 434)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 15811
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(439, 426)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 15810
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(431, 418)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 15809
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(423, 410)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 15808
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text110.Location = New System.Drawing.Point(415, 402)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 15807
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(407, 394)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 15806
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(399, 386)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 15805
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(391, 378)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 15804
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(383, 370)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 15803
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(375, 362)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 15802
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(367, 354)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 15801
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(359, 346)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 15800
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(351, 338)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 15799
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(343, 330)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 15798
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text10
        '
        Me.Text10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Text10.Location = New System.Drawing.Point(454, 148)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 15797
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'DGd9
        '
        Me.DGd9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd9.Location = New System.Drawing.Point(51, 425)
        Me.DGd9.Name = "DGd9"
        Me.DGd9.RowTemplate.Height = 24
        Me.DGd9.Size = New System.Drawing.Size(45, 47)
        Me.DGd9.TabIndex = 15796
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(-2, 422)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 15795
        Me.DGd1.Visible = False
        '
        'FrameStdPk
        '
        Me.FrameStdPk.Controls.Add(Me.OptNoStd)
        Me.FrameStdPk.Controls.Add(Me.OptStdPk)
        Me.FrameStdPk.Location = New System.Drawing.Point(324, 533)
        Me.FrameStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Name = "FrameStdPk"
        Me.FrameStdPk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Size = New System.Drawing.Size(109, 45)
        Me.FrameStdPk.TabIndex = 16622
        Me.FrameStdPk.TabStop = False
        Me.FrameStdPk.Text = "FrameStkPk"
        Me.FrameStdPk.Visible = False
        '
        'FrameDelivery
        '
        Me.FrameDelivery.Controls.Add(Me.OptWhouse)
        Me.FrameDelivery.Controls.Add(Me.OptFcty)
        Me.FrameDelivery.Location = New System.Drawing.Point(325, 478)
        Me.FrameDelivery.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Name = "FrameDelivery"
        Me.FrameDelivery.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Size = New System.Drawing.Size(100, 45)
        Me.FrameDelivery.TabIndex = 16621
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        '
        'CmdItemType
        '
        Me.CmdItemType.Location = New System.Drawing.Point(161, 391)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 16620
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        '
        'CmdMea1
        '
        Me.CmdMea1.Location = New System.Drawing.Point(493, 479)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 16619
        Me.CmdMea1.Text = "Button1"
        Me.CmdMea1.UseVisualStyleBackColor = True
        Me.CmdMea1.Visible = False
        '
        'CmdMea0
        '
        Me.CmdMea0.Location = New System.Drawing.Point(154, 363)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 16618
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
        Me.FramDept.Location = New System.Drawing.Point(204, 475)
        Me.FramDept.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDept.Name = "FramDept"
        Me.FramDept.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDept.Size = New System.Drawing.Size(107, 66)
        Me.FramDept.TabIndex = 16616
        Me.FramDept.TabStop = False
        Me.FramDept.Text = "FramDept"
        Me.FramDept.Visible = False
        '
        'Cmd25
        '
        Me.Cmd25.Location = New System.Drawing.Point(378, 363)
        Me.Cmd25.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(51, 20)
        Me.Cmd25.TabIndex = 16615
        Me.Cmd25.Text = "Button1"
        Me.Cmd25.UseVisualStyleBackColor = True
        Me.Cmd25.Visible = False
        '
        'Cmd24
        '
        Me.Cmd24.Location = New System.Drawing.Point(370, 355)
        Me.Cmd24.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd24.Name = "Cmd24"
        Me.Cmd24.Size = New System.Drawing.Size(51, 20)
        Me.Cmd24.TabIndex = 16614
        Me.Cmd24.Text = "Button1"
        Me.Cmd24.UseVisualStyleBackColor = True
        Me.Cmd24.Visible = False
        '
        'FramPage
        '
        Me.FramPage.Controls.Add(Me.OptPage2)
        Me.FramPage.Controls.Add(Me.OptPage1)
        Me.FramPage.Controls.Add(Me.OptPage0)
        Me.FramPage.Location = New System.Drawing.Point(531, 250)
        Me.FramPage.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPage.Name = "FramPage"
        Me.FramPage.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPage.Size = New System.Drawing.Size(92, 45)
        Me.FramPage.TabIndex = 16599
        Me.FramPage.TabStop = False
        Me.FramPage.Text = "FramPage"
        Me.FramPage.Visible = False
        '
        'FramOmk
        '
        Me.FramOmk.Controls.Add(Me.OptOmk2)
        Me.FramOmk.Controls.Add(Me.OptOmk1)
        Me.FramOmk.Location = New System.Drawing.Point(531, 204)
        Me.FramOmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Name = "FramOmk"
        Me.FramOmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Size = New System.Drawing.Size(86, 46)
        Me.FramOmk.TabIndex = 16598
        Me.FramOmk.TabStop = False
        Me.FramOmk.Text = "FramOmk"
        Me.FramOmk.Visible = False
        '
        'FramSign
        '
        Me.FramSign.Controls.Add(Me.OptSign1)
        Me.FramSign.Controls.Add(Me.OptSign0)
        Me.FramSign.Location = New System.Drawing.Point(534, 358)
        Me.FramSign.Margin = New System.Windows.Forms.Padding(0)
        Me.FramSign.Name = "FramSign"
        Me.FramSign.Padding = New System.Windows.Forms.Padding(0)
        Me.FramSign.Size = New System.Drawing.Size(97, 44)
        Me.FramSign.TabIndex = 16605
        Me.FramSign.TabStop = False
        Me.FramSign.Text = "FramSign"
    End Sub

End Class
