Partial Public Class ExpPkInvPrt
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'Text31
        '
        Me.Text31.Location = New System.Drawing.Point(342, 346)
        Me.Text31.Margin = New System.Windows.Forms.Padding(0)
        Me.Text31.Name = "Text31"
        Me.Text31.Size = New System.Drawing.Size(59, 22)
        Me.Text31.TabIndex = 13030
        Me.Text31.Text = "TextBox1"
        Me.Text31.Visible = False
        '
        'Text30
        '
        Me.Text30.Location = New System.Drawing.Point(454, 207)
        Me.Text30.Margin = New System.Windows.Forms.Padding(0)
        Me.Text30.Name = "Text30"
        Me.Text30.Size = New System.Drawing.Size(59, 22)
        Me.Text30.TabIndex = 13029
        Me.Text30.Text = "Text30"
        Me.Text30.Visible = False
        '
        'Text250
        '
        Me.Text250.Location = New System.Drawing.Point(5, 7)
        Me.Text250.Margin = New System.Windows.Forms.Padding(0)
        Me.Text250.Name = "Text250"
        Me.Text250.Size = New System.Drawing.Size(60, 22)
        Me.Text250.TabIndex = 13028
        Me.Text250.Text = "TextBox1"
        Me.Text250.Visible = False
        '
        'Text249
        '
        Me.Text249.Location = New System.Drawing.Point(-3, -1)
        Me.Text249.Margin = New System.Windows.Forms.Padding(0)
        Me.Text249.Name = "Text249"
        Me.Text249.Size = New System.Drawing.Size(60, 22)
        Me.Text249.TabIndex = 13027
        Me.Text249.Text = "TextBox1"
        Me.Text249.Visible = False
        '
        'Text248
        '
        Me.Text248.Location = New System.Drawing.Point(-11, -9)
        Me.Text248.Margin = New System.Windows.Forms.Padding(0)
        Me.Text248.Name = "Text248"
        Me.Text248.Size = New System.Drawing.Size(60, 22)
        Me.Text248.TabIndex = 13026
        Me.Text248.Text = "TextBox1"
        Me.Text248.Visible = False
        '
        'Text247
        '
        Me.Text247.Location = New System.Drawing.Point(709, 714)
        Me.Text247.Margin = New System.Windows.Forms.Padding(0)
        Me.Text247.Name = "Text247"
        Me.Text247.Size = New System.Drawing.Size(60, 22)
        Me.Text247.TabIndex = 13025
        Me.Text247.Text = "TextBox1"
        Me.Text247.Visible = False
        '
        'Text246
        '
        Me.Text246.Location = New System.Drawing.Point(701, 706)
        Me.Text246.Margin = New System.Windows.Forms.Padding(0)
        Me.Text246.Name = "Text246"
        Me.Text246.Size = New System.Drawing.Size(60, 22)
        Me.Text246.TabIndex = 13024
        Me.Text246.Text = "TextBox1"
        Me.Text246.Visible = False
        '
        'Text245
        '
        Me.Text245.Location = New System.Drawing.Point(693, 698)
        Me.Text245.Margin = New System.Windows.Forms.Padding(0)
        Me.Text245.Name = "Text245"
        Me.Text245.Size = New System.Drawing.Size(60, 22)
        Me.Text245.TabIndex = 13023
        Me.Text245.Text = "TextBox1"
        Me.Text245.Visible = False
        '
        'Text244
        '
        Me.Text244.Location = New System.Drawing.Point(685, 690)
        Me.Text244.Margin = New System.Windows.Forms.Padding(0)
        Me.Text244.Name = "Text244"
        Me.Text244.Size = New System.Drawing.Size(60, 22)
        Me.Text244.TabIndex = 13022
        Me.Text244.Text = "TextBox1"
        Me.Text244.Visible = False
        '
        'Text243
        '
        Me.Text243.Location = New System.Drawing.Point(677, 682)
        Me.Text243.Margin = New System.Windows.Forms.Padding(0)
        Me.Text243.Name = "Text243"
        Me.Text243.Size = New System.Drawing.Size(60, 22)
        Me.Text243.TabIndex = 13021
        Me.Text243.Text = "TextBox1"
        Me.Text243.Visible = False
        '
        'Text242
        '
        Me.Text242.Location = New System.Drawing.Point(669, 674)
        Me.Text242.Margin = New System.Windows.Forms.Padding(0)
        Me.Text242.Name = "Text242"
        Me.Text242.Size = New System.Drawing.Size(60, 22)
        Me.Text242.TabIndex = 13020
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(661, 666)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 13019
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(653, 658)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 13018
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(645, 650)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 13017
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(637, 642)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 13016
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(629, 634)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 13015
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(621, 626)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 13014
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(613, 618)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 13013
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(605, 610)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 13012
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(597, 602)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 13011
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(589, 594)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 13010
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(581, 586)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 13009
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(573, 578)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 13008
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(565, 570)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 13007
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(557, 562)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 13006
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(549, 554)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 13005
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(541, 546)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 13004
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(533, 538)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 13003
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(525, 530)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 13002
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(517, 522)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 13001
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(509, 514)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 13000
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(501, 506)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 12999
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(493, 498)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 12998
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(485, 490)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 12997
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(477, 482)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 12996
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(469, 474)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 12995
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(461, 466)
        Me.Text216.Margin = New System.Windows.Forms.Padding(0)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(60, 22)
        Me.Text216.TabIndex = 12994
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        '
        'Text215
        '
        Me.Text215.Location = New System.Drawing.Point(453, 458)
        Me.Text215.Margin = New System.Windows.Forms.Padding(0)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(60, 22)
        Me.Text215.TabIndex = 12993
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(445, 450)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(60, 22)
        Me.Text214.TabIndex = 12992
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(437, 442)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(60, 22)
        Me.Text213.TabIndex = 12991
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(429, 434)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(60, 22)
        Me.Text212.TabIndex = 12990
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(421, 426)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(60, 22)
        Me.Text211.TabIndex = 12989
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(413, 418)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(60, 22)
        Me.Text210.TabIndex = 12988
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(405, 410)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(60, 22)
        Me.Text29.TabIndex = 12987
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(397, 402)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(60, 22)
        Me.Text28.TabIndex = 12986
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(389, 394)
        Me.Text27.Margin = New System.Windows.Forms.Padding(0)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(60, 22)
        Me.Text27.TabIndex = 12985
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(381, 386)
        Me.Text26.Margin = New System.Windows.Forms.Padding(0)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(60, 22)
        Me.Text26.TabIndex = 12984
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(373, 378)
        Me.Text25.Margin = New System.Windows.Forms.Padding(0)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(60, 22)
        Me.Text25.TabIndex = 12983
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(365, 370)
        Me.Text24.Margin = New System.Windows.Forms.Padding(0)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(60, 22)
        Me.Text24.TabIndex = 12982
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(357, 362)
        Me.Text23.Margin = New System.Windows.Forms.Padding(0)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(60, 22)
        Me.Text23.TabIndex = 12981
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(349, 354)
        Me.Text22.Margin = New System.Windows.Forms.Padding(0)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(60, 22)
        Me.Text22.TabIndex = 12980
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(341, 346)
        Me.Text21.Margin = New System.Windows.Forms.Padding(0)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(60, 22)
        Me.Text21.TabIndex = 12979
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(451, 186)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(60, 22)
        Me.Text20.TabIndex = 12978
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Text1110
        '
        Me.Text1110.Location = New System.Drawing.Point(485, 487)
        Me.Text1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1110.Name = "Text1110"
        Me.Text1110.Size = New System.Drawing.Size(56, 22)
        Me.Text1110.TabIndex = 12977
        Me.Text1110.Text = "TextBox1"
        Me.Text1110.Visible = False
        '
        'Text1109
        '
        Me.Text1109.Location = New System.Drawing.Point(477, 479)
        Me.Text1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1109.Name = "Text1109"
        Me.Text1109.Size = New System.Drawing.Size(56, 22)
        Me.Text1109.TabIndex = 12976
        Me.Text1109.Text = "TextBox1"
        Me.Text1109.Visible = False
        '
        'Text1108
        '
        Me.Text1108.Location = New System.Drawing.Point(469, 471)
        Me.Text1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1108.Name = "Text1108"
        Me.Text1108.Size = New System.Drawing.Size(56, 22)
        Me.Text1108.TabIndex = 12975
        Me.Text1108.Text = "TextBox1"
        Me.Text1108.Visible = False
        '
        'Text1107
        '
        Me.Text1107.Location = New System.Drawing.Point(461, 463)
        Me.Text1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1107.Name = "Text1107"
        Me.Text1107.Size = New System.Drawing.Size(56, 22)
        Me.Text1107.TabIndex = 12974
        Me.Text1107.Text = "TextBox1"
        Me.Text1107.Visible = False
        '
        'Text1106
        '
        Me.Text1106.Location = New System.Drawing.Point(453, 455)
        Me.Text1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1106.Name = "Text1106"
        Me.Text1106.Size = New System.Drawing.Size(56, 22)
        Me.Text1106.TabIndex = 12973
        Me.Text1106.Text = "TextBox1"
        Me.Text1106.Visible = False
        '
        'Text1105
        '
        Me.Text1105.Location = New System.Drawing.Point(445, 447)
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 12972
        Me.Text1105.Text = "TextBox1"
        Me.Text1105.Visible = False
        '
        'Text1104
        '
        Me.Text1104.Location = New System.Drawing.Point(437, 439)
        Me.Text1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1104.Name = "Text1104"
        Me.Text1104.Size = New System.Drawing.Size(56, 22)
        Me.Text1104.TabIndex = 12971
        Me.Text1104.Text = "TextBox1"
        Me.Text1104.Visible = False
        '
        'Text1103
        '
        Me.Text1103.Location = New System.Drawing.Point(429, 431)
        Me.Text1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1103.Name = "Text1103"
        Me.Text1103.Size = New System.Drawing.Size(56, 22)
        Me.Text1103.TabIndex = 12970
        Me.Text1103.Text = "TextBox1"
        Me.Text1103.Visible = False
        '
        'Text1102
        '
        Me.Text1102.Location = New System.Drawing.Point(421, 423)
        Me.Text1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1102.Name = "Text1102"
        Me.Text1102.Size = New System.Drawing.Size(56, 22)
        Me.Text1102.TabIndex = 12969
        Me.Text1102.Text = "TextBox1"
        Me.Text1102.Visible = False
        '
        'Text1101
        '
        Me.Text1101.Location = New System.Drawing.Point(413, 415)
        Me.Text1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1101.Name = "Text1101"
        Me.Text1101.Size = New System.Drawing.Size(56, 22)
        Me.Text1101.TabIndex = 12968
        Me.Text1101.Text = "TextBox1"
        Me.Text1101.Visible = False
        '
        'Text1100
        '
        Me.Text1100.Location = New System.Drawing.Point(405, 407)
        Me.Text1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1100.Name = "Text1100"
        Me.Text1100.Size = New System.Drawing.Size(56, 22)
        Me.Text1100.TabIndex = 12967
        Me.Text1100.Text = "TextBox1"
        Me.Text1100.Visible = False
        '
        'Text199
        '
        Me.Text199.Location = New System.Drawing.Point(397, 399)
        Me.Text199.Margin = New System.Windows.Forms.Padding(0)
        Me.Text199.Name = "Text199"
        Me.Text199.Size = New System.Drawing.Size(56, 22)
        Me.Text199.TabIndex = 12966
        Me.Text199.Text = "TextBox1"
        Me.Text199.Visible = False
        '
        'Text198
        '
        Me.Text198.Location = New System.Drawing.Point(389, 391)
        Me.Text198.Margin = New System.Windows.Forms.Padding(0)
        Me.Text198.Name = "Text198"
        Me.Text198.Size = New System.Drawing.Size(56, 22)
        Me.Text198.TabIndex = 12965
        Me.Text198.Text = "TextBox1"
        Me.Text198.Visible = False
        '
        'Text197
        '
        Me.Text197.Location = New System.Drawing.Point(381, 383)
        Me.Text197.Margin = New System.Windows.Forms.Padding(0)
        Me.Text197.Name = "Text197"
        Me.Text197.Size = New System.Drawing.Size(56, 22)
        Me.Text197.TabIndex = 12964
        Me.Text197.Text = "TextBox1"
        Me.Text197.Visible = False
        '
        'Text196
        '
        Me.Text196.Location = New System.Drawing.Point(373, 375)
        Me.Text196.Margin = New System.Windows.Forms.Padding(0)
        Me.Text196.Name = "Text196"
        Me.Text196.Size = New System.Drawing.Size(56, 22)
        Me.Text196.TabIndex = 12963
        Me.Text196.Text = "TextBox1"
        Me.Text196.Visible = False
        '
        'Text195
        '
        Me.Text195.Location = New System.Drawing.Point(365, 367)
        Me.Text195.Margin = New System.Windows.Forms.Padding(0)
        Me.Text195.Name = "Text195"
        Me.Text195.Size = New System.Drawing.Size(56, 22)
        Me.Text195.TabIndex = 12962
        Me.Text195.Text = "TextBox1"
        Me.Text195.Visible = False
        '
        'Text194
        '
        Me.Text194.Location = New System.Drawing.Point(357, 359)
        Me.Text194.Margin = New System.Windows.Forms.Padding(0)
        Me.Text194.Name = "Text194"
        Me.Text194.Size = New System.Drawing.Size(56, 22)
        Me.Text194.TabIndex = 12961
        Me.Text194.Text = "TextBox1"
        Me.Text194.Visible = False
        '
        'Text193
        '
        Me.Text193.Location = New System.Drawing.Point(349, 351)
        Me.Text193.Margin = New System.Windows.Forms.Padding(0)
        Me.Text193.Name = "Text193"
        Me.Text193.Size = New System.Drawing.Size(56, 22)
        Me.Text193.TabIndex = 12960
        Me.Text193.Text = "TextBox1"
        Me.Text193.Visible = False
        '
        'Text192
        '
        Me.Text192.Location = New System.Drawing.Point(341, 343)
        Me.Text192.Margin = New System.Windows.Forms.Padding(0)
        Me.Text192.Name = "Text192"
        Me.Text192.Size = New System.Drawing.Size(56, 22)
        Me.Text192.TabIndex = 12959
        Me.Text192.Text = "TextBox1"
        Me.Text192.Visible = False
        '
        'Text191
        '
        Me.Text191.Location = New System.Drawing.Point(333, 335)
        Me.Text191.Margin = New System.Windows.Forms.Padding(0)
        Me.Text191.Name = "Text191"
        Me.Text191.Size = New System.Drawing.Size(56, 22)
        Me.Text191.TabIndex = 12958
        Me.Text191.Text = "TextBox1"
        Me.Text191.Visible = False
        '
        'Text190
        '
        Me.Text190.Location = New System.Drawing.Point(325, 327)
        Me.Text190.Margin = New System.Windows.Forms.Padding(0)
        Me.Text190.Name = "Text190"
        Me.Text190.Size = New System.Drawing.Size(56, 22)
        Me.Text190.TabIndex = 12957
        Me.Text190.Text = "TextBox1"
        Me.Text190.Visible = False
        '
        'Text189
        '
        Me.Text189.Location = New System.Drawing.Point(317, 319)
        Me.Text189.Margin = New System.Windows.Forms.Padding(0)
        Me.Text189.Name = "Text189"
        Me.Text189.Size = New System.Drawing.Size(56, 22)
        Me.Text189.TabIndex = 12956
        Me.Text189.Text = "TextBox1"
        Me.Text189.Visible = False
        '
        'Text188
        '
        Me.Text188.Location = New System.Drawing.Point(309, 311)
        Me.Text188.Margin = New System.Windows.Forms.Padding(0)
        Me.Text188.Name = "Text188"
        Me.Text188.Size = New System.Drawing.Size(56, 22)
        Me.Text188.TabIndex = 12955
        Me.Text188.Text = "TextBox1"
        Me.Text188.Visible = False
        '
        'Text187
        '
        Me.Text187.Location = New System.Drawing.Point(301, 303)
        Me.Text187.Margin = New System.Windows.Forms.Padding(0)
        Me.Text187.Name = "Text187"
        Me.Text187.Size = New System.Drawing.Size(56, 22)
        Me.Text187.TabIndex = 12954
        Me.Text187.Text = "TextBox1"
        Me.Text187.Visible = False
        '
        'Text186
        '
        Me.Text186.Location = New System.Drawing.Point(293, 295)
        Me.Text186.Margin = New System.Windows.Forms.Padding(0)
        Me.Text186.Name = "Text186"
        Me.Text186.Size = New System.Drawing.Size(56, 22)
        Me.Text186.TabIndex = 12953
        Me.Text186.Text = "TextBox1"
        Me.Text186.Visible = False
        '
        'Text185
        '
        Me.Text185.Location = New System.Drawing.Point(285, 287)
        Me.Text185.Margin = New System.Windows.Forms.Padding(0)
        Me.Text185.Name = "Text185"
        Me.Text185.Size = New System.Drawing.Size(56, 22)
        Me.Text185.TabIndex = 12952
        Me.Text185.Text = "TextBox1"
        Me.Text185.Visible = False
        '
        'Text184
        '
        Me.Text184.Location = New System.Drawing.Point(277, 279)
        Me.Text184.Margin = New System.Windows.Forms.Padding(0)
        Me.Text184.Name = "Text184"
        Me.Text184.Size = New System.Drawing.Size(56, 22)
        Me.Text184.TabIndex = 12951
        Me.Text184.Text = "TextBox1"
        Me.Text184.Visible = False
        '
        'Text183
        '
        Me.Text183.Location = New System.Drawing.Point(269, 271)
        Me.Text183.Margin = New System.Windows.Forms.Padding(0)
        Me.Text183.Name = "Text183"
        Me.Text183.Size = New System.Drawing.Size(56, 22)
        Me.Text183.TabIndex = 12950
        Me.Text183.Text = "TextBox1"
        Me.Text183.Visible = False
        '
        'Text182
        '
        Me.Text182.Location = New System.Drawing.Point(261, 263)
        Me.Text182.Margin = New System.Windows.Forms.Padding(0)
        Me.Text182.Name = "Text182"
        Me.Text182.Size = New System.Drawing.Size(56, 22)
        Me.Text182.TabIndex = 12949
        Me.Text182.Text = "TextBox1"
        Me.Text182.Visible = False
        '
        'Text181
        '
        Me.Text181.Location = New System.Drawing.Point(253, 255)
        Me.Text181.Margin = New System.Windows.Forms.Padding(0)
        Me.Text181.Name = "Text181"
        Me.Text181.Size = New System.Drawing.Size(56, 22)
        Me.Text181.TabIndex = 12948
        Me.Text181.Text = "TextBox1"
        Me.Text181.Visible = False
        '
        'Text180
        '
        Me.Text180.Location = New System.Drawing.Point(245, 247)
        Me.Text180.Margin = New System.Windows.Forms.Padding(0)
        Me.Text180.Name = "Text180"
        Me.Text180.Size = New System.Drawing.Size(56, 22)
        Me.Text180.TabIndex = 12947
        Me.Text180.Text = "TextBox1"
        Me.Text180.Visible = False
        '
        'Text179
        '
        Me.Text179.Location = New System.Drawing.Point(237, 239)
        Me.Text179.Margin = New System.Windows.Forms.Padding(0)
        Me.Text179.Name = "Text179"
        Me.Text179.Size = New System.Drawing.Size(56, 22)
        Me.Text179.TabIndex = 12946
        Me.Text179.Text = "TextBox1"
        Me.Text179.Visible = False
        '
        'Text178
        '
        Me.Text178.Location = New System.Drawing.Point(229, 231)
        Me.Text178.Margin = New System.Windows.Forms.Padding(0)
        Me.Text178.Name = "Text178"
        Me.Text178.Size = New System.Drawing.Size(56, 22)
        Me.Text178.TabIndex = 12945
        Me.Text178.Text = "TextBox1"
        Me.Text178.Visible = False
        '
        'Text177
        '
        Me.Text177.Location = New System.Drawing.Point(221, 223)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 12944
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(213, 215)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 12943
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(205, 207)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 12942
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(197, 199)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 12941
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(189, 191)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 12940
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(181, 183)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 12939
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(173, 175)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 12938
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(165, 167)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 12937
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(157, 159)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 12936
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(149, 151)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 12935
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(141, 143)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 12934
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(133, 135)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 12933
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(125, 127)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 12932
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(117, 119)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 12931
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(109, 111)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 12930
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(101, 103)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 12929
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(93, 95)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 12928
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(85, 87)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 12927
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(77, 79)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 12926
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(69, 71)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 12925
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(61, 63)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 12924
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(53, 55)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 12923
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(45, 47)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 12922
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(37, 39)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 12921
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(29, 31)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 12920
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(21, 23)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 12919
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(13, 15)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 12918
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(5, 7)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 12917
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(-3, -1)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 12916
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(-11, -9)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 12915
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(711, 714)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 12914
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(703, 706)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 12913
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(695, 698)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 12912
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(687, 690)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 12911
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(679, 682)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 12910
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(671, 674)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 12909
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(663, 666)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 12908
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(655, 658)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 12907
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(647, 650)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 12906
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(639, 642)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 12905
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(631, 634)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 12904
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(623, 626)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 12903
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(615, 618)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 12902
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(607, 610)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 12901
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(599, 602)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 12900
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(591, 594)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 12899
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(583, 586)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 12898
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(575, 578)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 12897
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(567, 570)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 12896
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(559, 562)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 12895
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(551, 554)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 12894
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(543, 546)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 12893
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(535, 538)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 12892
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(527, 530)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 12891
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(519, 522)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 12890
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(511, 514)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 12889
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(503, 506)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 12888
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(495, 498)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 12887
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(487, 490)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 12886
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(479, 482)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 12885
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(471, 474)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 12884
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(463, 466)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 12883
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(455, 458)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 12882
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(447, 450)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 12881
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(439, 442)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 12880
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(431, 434)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 12879
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(423, 426)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 12878
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(415, 418)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 12877
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(407, 410)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 12876
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(399, 402)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 12875
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(391, 394)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 12874
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(383, 386)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 12873
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(375, 378)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 12872
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(367, 370)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 12871
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(359, 362)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 12870
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(351, 354)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 12869
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(343, 346)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 12868
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(454, 164)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 12867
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
        Me.DGd9.TabIndex = 12866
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
        Me.DGd1.TabIndex = 12865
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
        Me.FrameStdPk.TabIndex = 13692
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
        Me.FrameDelivery.TabIndex = 13691
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        '
        'CmdItemType
        '
        Me.CmdItemType.Location = New System.Drawing.Point(161, 407)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 13690
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        '
        'CmdMea1
        '
        Me.CmdMea1.Location = New System.Drawing.Point(493, 495)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 13689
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
        Me.FrameItemType.TabIndex = 13687
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        '
        'CmdMea0
        '
        Me.CmdMea0.Location = New System.Drawing.Point(154, 379)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 13688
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
        Me.FramDept.TabIndex = 13686
        Me.FramDept.TabStop = False
        Me.FramDept.Text = "FramDept"
        Me.FramDept.Visible = False
        '
        'OptDpt10
        '
        Me.OptDpt10.AutoSize = True
        Me.OptDpt10.Location = New System.Drawing.Point(14, 35)
        Me.OptDpt10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt10.Name = "OptDpt10"
        Me.OptDpt10.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt10.TabIndex = 10
        Me.OptDpt10.TabStop = True
        Me.OptDpt10.Text = "RadioButton1"
        Me.OptDpt10.UseVisualStyleBackColor = True
        Me.OptDpt10.Visible = False
        '
        'OptDpt9
        '
        Me.OptDpt9.AutoSize = True
        Me.OptDpt9.Location = New System.Drawing.Point(9, 35)
        Me.OptDpt9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt9.Name = "OptDpt9"
        Me.OptDpt9.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt9.TabIndex = 9
        Me.OptDpt9.TabStop = True
        Me.OptDpt9.Text = "RadioButton1"
        Me.OptDpt9.UseVisualStyleBackColor = True
        Me.OptDpt9.Visible = False
        '
        'OptDpt8
        '
        Me.OptDpt8.AutoSize = True
        Me.OptDpt8.Location = New System.Drawing.Point(19, 40)
        Me.OptDpt8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt8.Name = "OptDpt8"
        Me.OptDpt8.Size = New System.Drawing.Size(65, 16)
        Me.OptDpt8.TabIndex = 8
        Me.OptDpt8.TabStop = True
        Me.OptDpt8.Text = "OptDpt8"
        Me.OptDpt8.UseVisualStyleBackColor = True
        Me.OptDpt8.Visible = False
        '
        'OptDpt7
        '
        Me.OptDpt7.AutoSize = True
        Me.OptDpt7.Location = New System.Drawing.Point(11, 35)
        Me.OptDpt7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt7.Name = "OptDpt7"
        Me.OptDpt7.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt7.TabIndex = 7
        Me.OptDpt7.TabStop = True
        Me.OptDpt7.Text = "RadioButton1"
        Me.OptDpt7.UseVisualStyleBackColor = True
        Me.OptDpt7.Visible = False
        '
        'OptDpt6
        '
        Me.OptDpt6.AutoSize = True
        Me.OptDpt6.Location = New System.Drawing.Point(12, 37)
        Me.OptDpt6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt6.Name = "OptDpt6"
        Me.OptDpt6.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt6.TabIndex = 6
        Me.OptDpt6.TabStop = True
        Me.OptDpt6.Text = "RadioButton1"
        Me.OptDpt6.UseVisualStyleBackColor = True
        Me.OptDpt6.Visible = False
        '
        'OptDpt5
        '
        Me.OptDpt5.AutoSize = True
        Me.OptDpt5.Location = New System.Drawing.Point(22, 41)
        Me.OptDpt5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt5.Name = "OptDpt5"
        Me.OptDpt5.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt5.TabIndex = 5
        Me.OptDpt5.TabStop = True
        Me.OptDpt5.Text = "RadioButton1"
        Me.OptDpt5.UseVisualStyleBackColor = True
        Me.OptDpt5.Visible = False
        '
        'OptDpt4
        '
        Me.OptDpt4.AutoSize = True
        Me.OptDpt4.Location = New System.Drawing.Point(14, 33)
        Me.OptDpt4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt4.Name = "OptDpt4"
        Me.OptDpt4.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt4.TabIndex = 4
        Me.OptDpt4.TabStop = True
        Me.OptDpt4.Text = "RadioButton1"
        Me.OptDpt4.UseVisualStyleBackColor = True
        Me.OptDpt4.Visible = False
        '
        'OptDpt3
        '
        Me.OptDpt3.AutoSize = True
        Me.OptDpt3.Location = New System.Drawing.Point(6, 25)
        Me.OptDpt3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt3.Name = "OptDpt3"
        Me.OptDpt3.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt3.TabIndex = 3
        Me.OptDpt3.TabStop = True
        Me.OptDpt3.Text = "RadioButton1"
        Me.OptDpt3.UseVisualStyleBackColor = True
        Me.OptDpt3.Visible = False
        '
        'OptDpt2
        '
        Me.OptDpt2.AutoSize = True
        Me.OptDpt2.Location = New System.Drawing.Point(8, 37)
        Me.OptDpt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDpt2.Name = "OptDpt2"
        Me.OptDpt2.Size = New System.Drawing.Size(95, 16)
        Me.OptDpt2.TabIndex = 2
        Me.OptDpt2.TabStop = True
        Me.OptDpt2.Text = "RadioButton1"
        Me.OptDpt2.UseVisualStyleBackColor = True
        Me.OptDpt2.Visible = False
        '
        'Cmd25
        '
        Me.Cmd25.Location = New System.Drawing.Point(378, 379)
        Me.Cmd25.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(51, 20)
        Me.Cmd25.TabIndex = 13685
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
        Me.Cmd24.TabIndex = 13684
        Me.Cmd24.Text = "Button1"
        Me.Cmd24.UseVisualStyleBackColor = True
        Me.Cmd24.Visible = False
        '
        'OptDocKind0
        '
        Me.OptDocKind0.AutoSize = True
        Me.OptDocKind0.Location = New System.Drawing.Point(63, 12)
        Me.OptDocKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDocKind0.Name = "OptDocKind0"
        Me.OptDocKind0.Size = New System.Drawing.Size(89, 16)
        Me.OptDocKind0.TabIndex = 8328
        Me.OptDocKind0.TabStop = True
        Me.OptDocKind0.Text = "OptDocKind0"
        Me.OptDocKind0.UseVisualStyleBackColor = True
        Me.OptDocKind0.Visible = False
        '
        'OptAcnt2
        '
        Me.OptAcnt2.AutoSize = True
        Me.OptAcnt2.Location = New System.Drawing.Point(-1, 28)
        Me.OptAcnt2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt2.Name = "OptAcnt2"
        Me.OptAcnt2.Size = New System.Drawing.Size(95, 16)
        Me.OptAcnt2.TabIndex = 1
        Me.OptAcnt2.TabStop = True
        Me.OptAcnt2.Text = "RadioButton1"
        Me.OptAcnt2.UseVisualStyleBackColor = True
        Me.OptAcnt2.Visible = False
        '
        'OptAcnt1
        '
        Me.OptAcnt1.AutoSize = True
        Me.OptAcnt1.Location = New System.Drawing.Point(27, 15)
        Me.OptAcnt1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptAcnt1.Name = "OptAcnt1"
        Me.OptAcnt1.Size = New System.Drawing.Size(71, 16)
        Me.OptAcnt1.TabIndex = 0
        Me.OptAcnt1.TabStop = True
        Me.OptAcnt1.Text = "OptAcnt1"
        Me.OptAcnt1.UseVisualStyleBackColor = True
        Me.OptAcnt1.Visible = False
        '
        'FramPage
        '
        Me.FramPage.Controls.Add(Me.OptPage2)
        Me.FramPage.Controls.Add(Me.OptPage1)
        Me.FramPage.Controls.Add(Me.OptPage0)
        Me.FramPage.Location = New System.Drawing.Point(531, 266)
        Me.FramPage.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPage.Name = "FramPage"
    End Sub

End Class
