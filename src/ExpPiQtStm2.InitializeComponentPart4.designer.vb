Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.Text242.Text = "TextBox1"
        Me.Text242.Visible = False
        '
        'Text241
        '
        Me.Text241.Location = New System.Drawing.Point(679, 525)
        Me.Text241.Margin = New System.Windows.Forms.Padding(0)
        Me.Text241.Name = "Text241"
        Me.Text241.Size = New System.Drawing.Size(60, 22)
        Me.Text241.TabIndex = 15951
        Me.Text241.Text = "TextBox1"
        Me.Text241.Visible = False
        '
        'Text240
        '
        Me.Text240.Location = New System.Drawing.Point(671, 517)
        Me.Text240.Margin = New System.Windows.Forms.Padding(0)
        Me.Text240.Name = "Text240"
        Me.Text240.Size = New System.Drawing.Size(60, 22)
        Me.Text240.TabIndex = 15950
        Me.Text240.Text = "TextBox1"
        Me.Text240.Visible = False
        '
        'Text239
        '
        Me.Text239.Location = New System.Drawing.Point(663, 509)
        Me.Text239.Margin = New System.Windows.Forms.Padding(0)
        Me.Text239.Name = "Text239"
        Me.Text239.Size = New System.Drawing.Size(60, 22)
        Me.Text239.TabIndex = 15949
        Me.Text239.Text = "TextBox1"
        Me.Text239.Visible = False
        '
        'Text238
        '
        Me.Text238.Location = New System.Drawing.Point(655, 501)
        Me.Text238.Margin = New System.Windows.Forms.Padding(0)
        Me.Text238.Name = "Text238"
        Me.Text238.Size = New System.Drawing.Size(60, 22)
        Me.Text238.TabIndex = 15948
        Me.Text238.Text = "TextBox1"
        Me.Text238.Visible = False
        '
        'Text237
        '
        Me.Text237.Location = New System.Drawing.Point(647, 493)
        Me.Text237.Margin = New System.Windows.Forms.Padding(0)
        Me.Text237.Name = "Text237"
        Me.Text237.Size = New System.Drawing.Size(60, 22)
        Me.Text237.TabIndex = 15947
        Me.Text237.Text = "TextBox1"
        Me.Text237.Visible = False
        '
        'Text236
        '
        Me.Text236.Location = New System.Drawing.Point(639, 485)
        Me.Text236.Margin = New System.Windows.Forms.Padding(0)
        Me.Text236.Name = "Text236"
        Me.Text236.Size = New System.Drawing.Size(60, 22)
        Me.Text236.TabIndex = 15946
        Me.Text236.Text = "TextBox1"
        Me.Text236.Visible = False
        '
        'Text235
        '
        Me.Text235.Location = New System.Drawing.Point(631, 477)
        Me.Text235.Margin = New System.Windows.Forms.Padding(0)
        Me.Text235.Name = "Text235"
        Me.Text235.Size = New System.Drawing.Size(60, 22)
        Me.Text235.TabIndex = 15945
        Me.Text235.Text = "TextBox1"
        Me.Text235.Visible = False
        '
        'Text234
        '
        Me.Text234.Location = New System.Drawing.Point(623, 469)
        Me.Text234.Margin = New System.Windows.Forms.Padding(0)
        Me.Text234.Name = "Text234"
        Me.Text234.Size = New System.Drawing.Size(60, 22)
        Me.Text234.TabIndex = 15944
        Me.Text234.Text = "TextBox1"
        Me.Text234.Visible = False
        '
        'Text233
        '
        Me.Text233.Location = New System.Drawing.Point(615, 461)
        Me.Text233.Margin = New System.Windows.Forms.Padding(0)
        Me.Text233.Name = "Text233"
        Me.Text233.Size = New System.Drawing.Size(60, 22)
        Me.Text233.TabIndex = 15943
        Me.Text233.Text = "TextBox1"
        Me.Text233.Visible = False
        '
        'Text232
        '
        Me.Text232.Location = New System.Drawing.Point(607, 453)
        Me.Text232.Margin = New System.Windows.Forms.Padding(0)
        Me.Text232.Name = "Text232"
        Me.Text232.Size = New System.Drawing.Size(60, 22)
        Me.Text232.TabIndex = 15942
        Me.Text232.Text = "TextBox1"
        Me.Text232.Visible = False
        '
        'Text231
        '
        Me.Text231.Location = New System.Drawing.Point(599, 445)
        Me.Text231.Margin = New System.Windows.Forms.Padding(0)
        Me.Text231.Name = "Text231"
        Me.Text231.Size = New System.Drawing.Size(60, 22)
        Me.Text231.TabIndex = 15941
        Me.Text231.Text = "TextBox1"
        Me.Text231.Visible = False
        '
        'Text230
        '
        Me.Text230.Location = New System.Drawing.Point(591, 437)
        Me.Text230.Margin = New System.Windows.Forms.Padding(0)
        Me.Text230.Name = "Text230"
        Me.Text230.Size = New System.Drawing.Size(60, 22)
        Me.Text230.TabIndex = 15940
        Me.Text230.Text = "TextBox1"
        Me.Text230.Visible = False
        '
        'Text229
        '
        Me.Text229.Location = New System.Drawing.Point(583, 429)
        Me.Text229.Margin = New System.Windows.Forms.Padding(0)
        Me.Text229.Name = "Text229"
        Me.Text229.Size = New System.Drawing.Size(60, 22)
        Me.Text229.TabIndex = 15939
        Me.Text229.Text = "TextBox1"
        Me.Text229.Visible = False
        '
        'Text228
        '
        Me.Text228.Location = New System.Drawing.Point(575, 421)
        Me.Text228.Margin = New System.Windows.Forms.Padding(0)
        Me.Text228.Name = "Text228"
        Me.Text228.Size = New System.Drawing.Size(60, 22)
        Me.Text228.TabIndex = 15938
        Me.Text228.Text = "TextBox1"
        Me.Text228.Visible = False
        '
        'Text227
        '
        Me.Text227.Location = New System.Drawing.Point(567, 413)
        Me.Text227.Margin = New System.Windows.Forms.Padding(0)
        Me.Text227.Name = "Text227"
        Me.Text227.Size = New System.Drawing.Size(60, 22)
        Me.Text227.TabIndex = 15937
        Me.Text227.Text = "TextBox1"
        Me.Text227.Visible = False
        '
        'Text226
        '
        Me.Text226.Location = New System.Drawing.Point(559, 405)
        Me.Text226.Margin = New System.Windows.Forms.Padding(0)
        Me.Text226.Name = "Text226"
        Me.Text226.Size = New System.Drawing.Size(60, 22)
        Me.Text226.TabIndex = 15936
        Me.Text226.Text = "TextBox1"
        Me.Text226.Visible = False
        '
        'Text225
        '
        Me.Text225.Location = New System.Drawing.Point(551, 397)
        Me.Text225.Margin = New System.Windows.Forms.Padding(0)
        Me.Text225.Name = "Text225"
        Me.Text225.Size = New System.Drawing.Size(60, 22)
        Me.Text225.TabIndex = 15935
        Me.Text225.Text = "TextBox1"
        Me.Text225.Visible = False
        '
        'Text224
        '
        Me.Text224.Location = New System.Drawing.Point(543, 389)
        Me.Text224.Margin = New System.Windows.Forms.Padding(0)
        Me.Text224.Name = "Text224"
        Me.Text224.Size = New System.Drawing.Size(60, 22)
        Me.Text224.TabIndex = 15934
        Me.Text224.Text = "TextBox1"
        Me.Text224.Visible = False
        '
        'Text223
        '
        Me.Text223.Location = New System.Drawing.Point(535, 381)
        Me.Text223.Margin = New System.Windows.Forms.Padding(0)
        Me.Text223.Name = "Text223"
        Me.Text223.Size = New System.Drawing.Size(60, 22)
        Me.Text223.TabIndex = 15933
        Me.Text223.Text = "TextBox1"
        Me.Text223.Visible = False
        '
        'Text222
        '
        Me.Text222.Location = New System.Drawing.Point(527, 373)
        Me.Text222.Margin = New System.Windows.Forms.Padding(0)
        Me.Text222.Name = "Text222"
        Me.Text222.Size = New System.Drawing.Size(60, 22)
        Me.Text222.TabIndex = 15932
        Me.Text222.Text = "TextBox1"
        Me.Text222.Visible = False
        '
        'Text221
        '
        Me.Text221.Location = New System.Drawing.Point(519, 365)
        Me.Text221.Margin = New System.Windows.Forms.Padding(0)
        Me.Text221.Name = "Text221"
        Me.Text221.Size = New System.Drawing.Size(60, 22)
        Me.Text221.TabIndex = 15931
        Me.Text221.Text = "TextBox1"
        Me.Text221.Visible = False
        '
        'Text220
        '
        Me.Text220.Location = New System.Drawing.Point(511, 357)
        Me.Text220.Margin = New System.Windows.Forms.Padding(0)
        Me.Text220.Name = "Text220"
        Me.Text220.Size = New System.Drawing.Size(60, 22)
        Me.Text220.TabIndex = 15930
        Me.Text220.Text = "TextBox1"
        Me.Text220.Visible = False
        '
        'Text219
        '
        Me.Text219.Location = New System.Drawing.Point(503, 349)
        Me.Text219.Margin = New System.Windows.Forms.Padding(0)
        Me.Text219.Name = "Text219"
        Me.Text219.Size = New System.Drawing.Size(60, 22)
        Me.Text219.TabIndex = 15929
        Me.Text219.Text = "TextBox1"
        Me.Text219.Visible = False
        '
        'Text218
        '
        Me.Text218.Location = New System.Drawing.Point(495, 341)
        Me.Text218.Margin = New System.Windows.Forms.Padding(0)
        Me.Text218.Name = "Text218"
        Me.Text218.Size = New System.Drawing.Size(60, 22)
        Me.Text218.TabIndex = 15928
        Me.Text218.Text = "TextBox1"
        Me.Text218.Visible = False
        '
        'Text217
        '
        Me.Text217.Location = New System.Drawing.Point(487, 333)
        Me.Text217.Margin = New System.Windows.Forms.Padding(0)
        Me.Text217.Name = "Text217"
        Me.Text217.Size = New System.Drawing.Size(60, 22)
        Me.Text217.TabIndex = 15927
        Me.Text217.Text = "TextBox1"
        Me.Text217.Visible = False
        '
        'Text216
        '
        Me.Text216.Location = New System.Drawing.Point(479, 325)
        Me.Text216.Margin = New System.Windows.Forms.Padding(0)
        Me.Text216.Name = "Text216"
        Me.Text216.Size = New System.Drawing.Size(60, 22)
        Me.Text216.TabIndex = 15926
        Me.Text216.Text = "TextBox1"
        Me.Text216.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(447, 293)
        Me.Text212.Margin = New System.Windows.Forms.Padding(0)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(60, 22)
        Me.Text212.TabIndex = 15922
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(439, 285)
        Me.Text211.Margin = New System.Windows.Forms.Padding(0)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(60, 22)
        Me.Text211.TabIndex = 15921
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(431, 277)
        Me.Text210.Margin = New System.Windows.Forms.Padding(0)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(60, 22)
        Me.Text210.TabIndex = 15920
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(423, 269)
        Me.Text29.Margin = New System.Windows.Forms.Padding(0)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(60, 22)
        Me.Text29.TabIndex = 15919
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(415, 261)
        Me.Text28.Margin = New System.Windows.Forms.Padding(0)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(60, 22)
        Me.Text28.TabIndex = 15918
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Text215
        '
        Me.Text215.Location = New System.Drawing.Point(471, 317)
        Me.Text215.Margin = New System.Windows.Forms.Padding(0)
        Me.Text215.Name = "Text215"
        Me.Text215.Size = New System.Drawing.Size(60, 22)
        Me.Text215.TabIndex = 15925
        Me.Text215.Text = "TextBox1"
        Me.Text215.Visible = False
        '
        'Text214
        '
        Me.Text214.Location = New System.Drawing.Point(463, 309)
        Me.Text214.Margin = New System.Windows.Forms.Padding(0)
        Me.Text214.Name = "Text214"
        Me.Text214.Size = New System.Drawing.Size(60, 22)
        Me.Text214.TabIndex = 15924
        Me.Text214.Text = "TextBox1"
        Me.Text214.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(455, 301)
        Me.Text213.Margin = New System.Windows.Forms.Padding(0)
        Me.Text213.Name = "Text213"
        Me.Text213.Size = New System.Drawing.Size(60, 22)
        Me.Text213.TabIndex = 15923
        Me.Text213.Text = "TextBox1"
        Me.Text213.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(407, 253)
        Me.Text27.Margin = New System.Windows.Forms.Padding(0)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(60, 22)
        Me.Text27.TabIndex = 15917
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(399, 245)
        Me.Text26.Margin = New System.Windows.Forms.Padding(0)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(60, 22)
        Me.Text26.TabIndex = 15916
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(391, 237)
        Me.Text25.Margin = New System.Windows.Forms.Padding(0)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(60, 22)
        Me.Text25.TabIndex = 15915
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(383, 229)
        Me.Text24.Margin = New System.Windows.Forms.Padding(0)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(60, 22)
        Me.Text24.TabIndex = 15914
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(375, 221)
        Me.Text23.Margin = New System.Windows.Forms.Padding(0)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(60, 22)
        Me.Text23.TabIndex = 15913
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(367, 213)
        Me.Text22.Margin = New System.Windows.Forms.Padding(0)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(60, 22)
        Me.Text22.TabIndex = 15912
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(359, 205)
        Me.Text21.Margin = New System.Windows.Forms.Padding(0)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(60, 22)
        Me.Text21.TabIndex = 15911
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(469, 45)
        Me.Text20.Margin = New System.Windows.Forms.Padding(0)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(60, 22)
        Me.Text20.TabIndex = 15910
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Text1110
        '
        Me.Text1110.Location = New System.Drawing.Point(503, 346)
        Me.Text1110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1110.Name = "Text1110"
        Me.Text1110.Size = New System.Drawing.Size(56, 22)
        Me.Text1110.TabIndex = 15909
        Me.Text1110.Text = "TextBox1"
        Me.Text1110.Visible = False
        '
        'Text1109
        '
        Me.Text1109.Location = New System.Drawing.Point(495, 338)
        Me.Text1109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1109.Name = "Text1109"
        Me.Text1109.Size = New System.Drawing.Size(56, 22)
        Me.Text1109.TabIndex = 15908
        Me.Text1109.Text = "TextBox1"
        Me.Text1109.Visible = False
        '
        'Text1108
        '
        Me.Text1108.Location = New System.Drawing.Point(487, 330)
        Me.Text1108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1108.Name = "Text1108"
        Me.Text1108.Size = New System.Drawing.Size(56, 22)
        Me.Text1108.TabIndex = 15907
        Me.Text1108.Text = "TextBox1"
        Me.Text1108.Visible = False
        '
        'Text1107
        '
        Me.Text1107.Location = New System.Drawing.Point(479, 322)
        Me.Text1107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1107.Name = "Text1107"
        Me.Text1107.Size = New System.Drawing.Size(56, 22)
        Me.Text1107.TabIndex = 15906
        Me.Text1107.Text = "TextBox1"
        Me.Text1107.Visible = False
        '
        'Text1106
        '
        Me.Text1106.Location = New System.Drawing.Point(471, 314)
        Me.Text1106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1106.Name = "Text1106"
        Me.Text1106.Size = New System.Drawing.Size(56, 22)
        Me.Text1106.TabIndex = 15905
        Me.Text1106.Text = "TextBox1"
        Me.Text1106.Visible = False
        '
        'Text1105
        '
        Me.Text1105.Location = New System.Drawing.Point(463, 306)
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 15904
        Me.Text1105.Text = "TextBox1"
        Me.Text1105.Visible = False
        '
        'Text1104
        '
        Me.Text1104.Location = New System.Drawing.Point(455, 298)
        Me.Text1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1104.Name = "Text1104"
        Me.Text1104.Size = New System.Drawing.Size(56, 22)
        Me.Text1104.TabIndex = 15903
        Me.Text1104.Text = "TextBox1"
        Me.Text1104.Visible = False
        '
        'Text1103
        '
        Me.Text1103.Location = New System.Drawing.Point(447, 290)
        Me.Text1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1103.Name = "Text1103"
        Me.Text1103.Size = New System.Drawing.Size(56, 22)
        Me.Text1103.TabIndex = 15902
        Me.Text1103.Text = "TextBox1"
        Me.Text1103.Visible = False
        '
        'Text1102
        '
        Me.Text1102.Location = New System.Drawing.Point(439, 282)
        Me.Text1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1102.Name = "Text1102"
        Me.Text1102.Size = New System.Drawing.Size(56, 22)
        Me.Text1102.TabIndex = 15901
        Me.Text1102.Text = "TextBox1"
        Me.Text1102.Visible = False
        '
        'Text1101
        '
        Me.Text1101.Location = New System.Drawing.Point(431, 274)
        Me.Text1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1101.Name = "Text1101"
        Me.Text1101.Size = New System.Drawing.Size(56, 22)
        Me.Text1101.TabIndex = 15900
        Me.Text1101.Text = "TextBox1"
        Me.Text1101.Visible = False
        '
        'Text1100
        '
        Me.Text1100.Location = New System.Drawing.Point(423, 266)
        Me.Text1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1100.Name = "Text1100"
        Me.Text1100.Size = New System.Drawing.Size(56, 22)
        Me.Text1100.TabIndex = 15899
        Me.Text1100.Text = "TextBox1"
        Me.Text1100.Visible = False
        '
        'Text199
        '
        Me.Text199.Location = New System.Drawing.Point(415, 258)
        Me.Text199.Margin = New System.Windows.Forms.Padding(0)
        Me.Text199.Name = "Text199"
        Me.Text199.Size = New System.Drawing.Size(56, 22)
        Me.Text199.TabIndex = 15898
        Me.Text199.Text = "TextBox1"
        Me.Text199.Visible = False
        '
        'Text198
        '
        Me.Text198.Location = New System.Drawing.Point(407, 250)
        Me.Text198.Margin = New System.Windows.Forms.Padding(0)
        Me.Text198.Name = "Text198"
        Me.Text198.Size = New System.Drawing.Size(56, 22)
        Me.Text198.TabIndex = 15897
        Me.Text198.Text = "TextBox1"
        Me.Text198.Visible = False
        '
        'Text197
        '
        Me.Text197.Location = New System.Drawing.Point(399, 242)
        Me.Text197.Margin = New System.Windows.Forms.Padding(0)
        Me.Text197.Name = "Text197"
        Me.Text197.Size = New System.Drawing.Size(56, 22)
        Me.Text197.TabIndex = 15896
        Me.Text197.Text = "TextBox1"
        Me.Text197.Visible = False
        '
        'Text196
        '
        Me.Text196.Location = New System.Drawing.Point(391, 234)
        Me.Text196.Margin = New System.Windows.Forms.Padding(0)
        Me.Text196.Name = "Text196"
        Me.Text196.Size = New System.Drawing.Size(56, 22)
        Me.Text196.TabIndex = 15895
        Me.Text196.Text = "TextBox1"
        Me.Text196.Visible = False
        '
        'Text195
        '
        Me.Text195.Location = New System.Drawing.Point(383, 226)
        Me.Text195.Margin = New System.Windows.Forms.Padding(0)
        Me.Text195.Name = "Text195"
        Me.Text195.Size = New System.Drawing.Size(56, 22)
        Me.Text195.TabIndex = 15894
        Me.Text195.Text = "TextBox1"
        Me.Text195.Visible = False
        '
        'Text194
        '
        Me.Text194.Location = New System.Drawing.Point(375, 218)
        Me.Text194.Margin = New System.Windows.Forms.Padding(0)
        Me.Text194.Name = "Text194"
        Me.Text194.Size = New System.Drawing.Size(56, 22)
        Me.Text194.TabIndex = 15893
        Me.Text194.Text = "TextBox1"
        Me.Text194.Visible = False
        '
        'Text193
        '
        Me.Text193.Location = New System.Drawing.Point(367, 210)
        Me.Text193.Margin = New System.Windows.Forms.Padding(0)
        Me.Text193.Name = "Text193"
        Me.Text193.Size = New System.Drawing.Size(56, 22)
        Me.Text193.TabIndex = 15892
        Me.Text193.Text = "TextBox1"
        Me.Text193.Visible = False
        '
        'Text192
        '
        Me.Text192.Location = New System.Drawing.Point(359, 202)
        Me.Text192.Margin = New System.Windows.Forms.Padding(0)
        Me.Text192.Name = "Text192"
        Me.Text192.Size = New System.Drawing.Size(56, 22)
        Me.Text192.TabIndex = 15891
        Me.Text192.Text = "TextBox1"
        Me.Text192.Visible = False
        '
        'Text191
        '
        Me.Text191.Location = New System.Drawing.Point(351, 194)
        Me.Text191.Margin = New System.Windows.Forms.Padding(0)
        Me.Text191.Name = "Text191"
        Me.Text191.Size = New System.Drawing.Size(56, 22)
        Me.Text191.TabIndex = 15890
        Me.Text191.Text = "TextBox1"
        Me.Text191.Visible = False
        '
        'Text190
        '
        Me.Text190.Location = New System.Drawing.Point(343, 186)
        Me.Text190.Margin = New System.Windows.Forms.Padding(0)
        Me.Text190.Name = "Text190"
        Me.Text190.Size = New System.Drawing.Size(56, 22)
        Me.Text190.TabIndex = 15889
        Me.Text190.Text = "TextBox1"
        Me.Text190.Visible = False
        '
        'Text189
        '
        Me.Text189.Location = New System.Drawing.Point(335, 178)
        Me.Text189.Margin = New System.Windows.Forms.Padding(0)
        Me.Text189.Name = "Text189"
        Me.Text189.Size = New System.Drawing.Size(56, 22)
        Me.Text189.TabIndex = 15888
        Me.Text189.Text = "TextBox1"
        Me.Text189.Visible = False
        '
        'Text188
        '
        Me.Text188.Location = New System.Drawing.Point(327, 170)
        Me.Text188.Margin = New System.Windows.Forms.Padding(0)
        Me.Text188.Name = "Text188"
        Me.Text188.Size = New System.Drawing.Size(56, 22)
        Me.Text188.TabIndex = 15887
        Me.Text188.Text = "TextBox1"
        Me.Text188.Visible = False
        '
        'Text187
        '
        Me.Text187.Location = New System.Drawing.Point(319, 162)
        Me.Text187.Margin = New System.Windows.Forms.Padding(0)
        Me.Text187.Name = "Text187"
        Me.Text187.Size = New System.Drawing.Size(56, 22)
        Me.Text187.TabIndex = 15886
        Me.Text187.Text = "TextBox1"
        Me.Text187.Visible = False
        '
        'Text186
        '
        Me.Text186.Location = New System.Drawing.Point(311, 154)
        Me.Text186.Margin = New System.Windows.Forms.Padding(0)
        Me.Text186.Name = "Text186"
        Me.Text186.Size = New System.Drawing.Size(56, 22)
        Me.Text186.TabIndex = 15885
        Me.Text186.Text = "TextBox1"
        Me.Text186.Visible = False
        '
        'Text185
        '
        Me.Text185.Location = New System.Drawing.Point(303, 146)
        Me.Text185.Margin = New System.Windows.Forms.Padding(0)
        Me.Text185.Name = "Text185"
        Me.Text185.Size = New System.Drawing.Size(56, 22)
        Me.Text185.TabIndex = 15884
        Me.Text185.Text = "TextBox1"
        Me.Text185.Visible = False
        '
        'Text184
        '
        Me.Text184.Location = New System.Drawing.Point(295, 138)
        Me.Text184.Margin = New System.Windows.Forms.Padding(0)
        Me.Text184.Name = "Text184"
        Me.Text184.Size = New System.Drawing.Size(56, 22)
        Me.Text184.TabIndex = 15883
        Me.Text184.Text = "TextBox1"
        Me.Text184.Visible = False
        '
        'Text183
        '
        Me.Text183.Location = New System.Drawing.Point(287, 130)
        Me.Text183.Margin = New System.Windows.Forms.Padding(0)
        Me.Text183.Name = "Text183"
        Me.Text183.Size = New System.Drawing.Size(56, 22)
        Me.Text183.TabIndex = 15882
        Me.Text183.Text = "TextBox1"
        Me.Text183.Visible = False
        '
        'Text182
        '
        Me.Text182.Location = New System.Drawing.Point(279, 122)
        Me.Text182.Margin = New System.Windows.Forms.Padding(0)
        Me.Text182.Name = "Text182"
        Me.Text182.Size = New System.Drawing.Size(56, 22)
        Me.Text182.TabIndex = 15881
        Me.Text182.Text = "TextBox1"
        Me.Text182.Visible = False
        '
        'Text181
        '
        Me.Text181.Location = New System.Drawing.Point(271, 114)
        Me.Text181.Margin = New System.Windows.Forms.Padding(0)
        Me.Text181.Name = "Text181"
        Me.Text181.Size = New System.Drawing.Size(56, 22)
        Me.Text181.TabIndex = 15880
        Me.Text181.Text = "TextBox1"
        Me.Text181.Visible = False
        '
        'Text180
        '
        Me.Text180.Location = New System.Drawing.Point(263, 106)
        Me.Text180.Margin = New System.Windows.Forms.Padding(0)
        Me.Text180.Name = "Text180"
        Me.Text180.Size = New System.Drawing.Size(56, 22)
        Me.Text180.TabIndex = 15879
        Me.Text180.Text = "TextBox1"
        Me.Text180.Visible = False
        '
        'Text179
        '
        Me.Text179.Location = New System.Drawing.Point(255, 98)
        Me.Text179.Margin = New System.Windows.Forms.Padding(0)
        Me.Text179.Name = "Text179"
        Me.Text179.Size = New System.Drawing.Size(56, 22)
        Me.Text179.TabIndex = 15878
        Me.Text179.Text = "TextBox1"
        Me.Text179.Visible = False
        '
        'Text178
        '
        Me.Text178.Location = New System.Drawing.Point(247, 90)
        Me.Text178.Margin = New System.Windows.Forms.Padding(0)
        Me.Text178.Name = "Text178"
        Me.Text178.Size = New System.Drawing.Size(56, 22)
        Me.Text178.TabIndex = 15877
        Me.Text178.Text = "TextBox1"
        Me.Text178.Visible = False
        '
        'Text177
        '
        Me.Text177.Location = New System.Drawing.Point(239, 82)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 15876
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(231, 74)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15875
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(223, 66)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15874
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(215, 58)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15873
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(207, 50)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15872
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(199, 42)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15871
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(191, 34)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15870
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(183, 26)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15869
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(175, 18)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15868
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(167, 10)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15867
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(159, 2)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15866
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(151, -6)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15865
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(143, -14)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15864
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(135, -22)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15863
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(127, -30)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15862
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(119, -38)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15861
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(111, -46)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15860
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(103, -54)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15859
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(95, -62)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15858
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(87, -70)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15857
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(79, -78)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15856
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(71, -86)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15855
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(63, -94)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15854
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(55, -102)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15853
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(47, -110)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15852
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(39, -118)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15851
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(31, -126)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15850
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(23, -134)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15849
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(15, -142)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15848
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(7, -150)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15847
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(729, 573)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15846
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(721, 565)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15845
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(713, 557)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15844
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(705, 549)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15843
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(697, 541)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15842
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(689, 533)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15841
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(681, 525)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15840
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(673, 517)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15839
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(665, 509)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15838
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(657, 501)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15837
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(649, 493)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15836
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(641, 485)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15835
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(633, 477)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 15834
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(625, 469)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 15833
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(617, 461)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 15832
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(609, 453)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 15831
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(601, 445)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 15830
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(593, 437)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 15829
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(585, 429)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 15828
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(577, 421)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 15827
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(569, 413)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 15826
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(561, 405)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 15825
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(553, 397)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 15824
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(545, 389)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 15823
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(537, 381)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 15822
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(529, 373)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 15821
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(521, 365)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 15820
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(513, 357)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 15819
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(505, 349)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 15818
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(497, 341)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 15817
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(489, 333)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 15816
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(481, 325)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 15815
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(473, 317)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 15814
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(465, 309)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 15813
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(457, 301)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 15812
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(449, 293)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 15811
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(441, 285)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 15810
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(433, 277)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 15809
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(425, 269)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 15808
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(417, 261)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 15807
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(409, 253)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 15806
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(401, 245)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 15805
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(393, 237)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 15804
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(385, 229)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 15803
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(377, 221)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 15802
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(425, 266)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 12)
        Me.Label18.TabIndex = 16138
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(465, 306)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 16143
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(417, 258)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 12)
        Me.Label17.TabIndex = 16137
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(409, 250)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 16136
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(401, 242)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 12)
        Me.Label15.TabIndex = 16135
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(385, 226)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 12)
        Me.Label13.TabIndex = 16133
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(377, 218)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 12)
        Me.Label12.TabIndex = 16132
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(369, 210)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 12)
        Me.Label11.TabIndex = 16131
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(466, -144)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 16130
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(592, 439)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 18)
        Me.Cmd08.TabIndex = 16129
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'CmdOdQtSt3
        '
        Me.CmdOdQtSt3.Location = New System.Drawing.Point(372, 224)
        Me.CmdOdQtSt3.Name = "CmdOdQtSt3"
        Me.CmdOdQtSt3.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt3.TabIndex = 16128
        Me.CmdOdQtSt3.Text = "Button1"
        Me.CmdOdQtSt3.UseVisualStyleBackColor = True
        Me.CmdOdQtSt3.Visible = False
        '
        'CmdOdQtSt2
        '
        Me.CmdOdQtSt2.Location = New System.Drawing.Point(364, 216)
        Me.CmdOdQtSt2.Name = "CmdOdQtSt2"
        Me.CmdOdQtSt2.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt2.TabIndex = 16127
        Me.CmdOdQtSt2.Text = "Button1"
        Me.CmdOdQtSt2.UseVisualStyleBackColor = True
        Me.CmdOdQtSt2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(393, 234)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 12)
        Me.Label14.TabIndex = 16134
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'CmdOdQtSt1
        '
        Me.CmdOdQtSt1.Location = New System.Drawing.Point(356, 208)
        Me.CmdOdQtSt1.Name = "CmdOdQtSt1"
        Me.CmdOdQtSt1.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt1.TabIndex = 16126
        Me.CmdOdQtSt1.Text = "CmdOdQtSta1"
        Me.CmdOdQtSt1.UseVisualStyleBackColor = True
        Me.CmdOdQtSt1.Visible = False
        '
        'FramIndex
        '
        Me.FramIndex.Controls.Add(Me.OptIndex4)
        Me.FramIndex.Controls.Add(Me.OptIndex3)
        Me.FramIndex.Controls.Add(Me.OptIndex2)
        Me.FramIndex.Controls.Add(Me.OptIndex1)
        Me.FramIndex.Controls.Add(Me.OptIndex0)
        Me.FramIndex.Location = New System.Drawing.Point(623, -87)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 16124
        Me.FramIndex.TabStop = False
        Me.FramIndex.Text = "FramIndex"
        Me.FramIndex.Visible = False
        '
        'OptIndex4
        '
        Me.OptIndex4.AutoSize = True
        Me.OptIndex4.Location = New System.Drawing.Point(-3, 31)
        Me.OptIndex4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex4.Name = "OptIndex4"
        Me.OptIndex4.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex4.TabIndex = 4
        Me.OptIndex4.TabStop = True
        Me.OptIndex4.Text = "RadioButton1"
        Me.OptIndex4.UseVisualStyleBackColor = True
        Me.OptIndex4.Visible = False
        '
        'OptIndex3
        '
        Me.OptIndex3.AutoSize = True
        Me.OptIndex3.Location = New System.Drawing.Point(0, 29)
        Me.OptIndex3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex3.Name = "OptIndex3"
        Me.OptIndex3.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex3.TabIndex = 3
        Me.OptIndex3.TabStop = True
        Me.OptIndex3.Text = "RadioButton1"
        Me.OptIndex3.UseVisualStyleBackColor = True
        Me.OptIndex3.Visible = False
        '
        'OptIndex2
        '
        Me.OptIndex2.AutoSize = True
        Me.OptIndex2.Location = New System.Drawing.Point(-1, 29)
        Me.OptIndex2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex2.Name = "OptIndex2"
        Me.OptIndex2.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex2.TabIndex = 2
        Me.OptIndex2.TabStop = True
        Me.OptIndex2.Text = "RadioButton1"
        Me.OptIndex2.UseVisualStyleBackColor = True
        Me.OptIndex2.Visible = False
        '
        'OptIndex1
        '
        Me.OptIndex1.AutoSize = True
        Me.OptIndex1.Location = New System.Drawing.Point(0, 30)
        Me.OptIndex1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex1.Name = "OptIndex1"
        Me.OptIndex1.Size = New System.Drawing.Size(89, 16)
        Me.OptIndex1.TabIndex = 1
        Me.OptIndex1.TabStop = True
        Me.OptIndex1.Text = "RadioButton1"
        Me.OptIndex1.UseVisualStyleBackColor = True
        Me.OptIndex1.Visible = False
        '
        'OptIndex0
        '
        Me.OptIndex0.AutoSize = True
        Me.OptIndex0.Location = New System.Drawing.Point(13, 13)
        Me.OptIndex0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptIndex0.Name = "OptIndex0"
        Me.OptIndex0.Size = New System.Drawing.Size(73, 16)
        Me.OptIndex0.TabIndex = 0
        Me.OptIndex0.TabStop = True
        Me.OptIndex0.Text = "OptIndex0"
        Me.OptIndex0.UseVisualStyleBackColor = True
        Me.OptIndex0.Visible = False
        '
        'FramDci
        '
        Me.FramDci.Controls.Add(Me.OptDci5)
        Me.FramDci.Controls.Add(Me.OptDci4)
        Me.FramDci.Controls.Add(Me.OptDci3)
        Me.FramDci.Controls.Add(Me.OptDci2)
        Me.FramDci.Controls.Add(Me.OptDci1)
        Me.FramDci.Controls.Add(Me.OptDci0)
        Me.FramDci.Location = New System.Drawing.Point(528, -95)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 53)
        Me.FramDci.TabIndex = 16123
        Me.FramDci.TabStop = False
        Me.FramDci.Text = "FramDci"
        Me.FramDci.Visible = False
        '
        'OptDci5
        '
        Me.OptDci5.AutoSize = True
        Me.OptDci5.Location = New System.Drawing.Point(2, 18)
        Me.OptDci5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci5.Name = "OptDci5"
        Me.OptDci5.Size = New System.Drawing.Size(89, 16)
        Me.OptDci5.TabIndex = 6947
        Me.OptDci5.TabStop = True
        Me.OptDci5.Text = "RadioButton1"
        Me.OptDci5.UseVisualStyleBackColor = True
        Me.OptDci5.Visible = False
        '
        'OptDci4
        '
        Me.OptDci4.AutoSize = True
        Me.OptDci4.Location = New System.Drawing.Point(0, 27)
        Me.OptDci4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci4.Name = "OptDci4"
        Me.OptDci4.Size = New System.Drawing.Size(89, 16)
        Me.OptDci4.TabIndex = 4
        Me.OptDci4.TabStop = True
        Me.OptDci4.Text = "RadioButton1"
        Me.OptDci4.UseVisualStyleBackColor = True
        Me.OptDci4.Visible = False
        '
        'OptDci3
        '
        Me.OptDci3.AutoSize = True
        Me.OptDci3.Location = New System.Drawing.Point(0, 30)
        Me.OptDci3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci3.Name = "OptDci3"
        Me.OptDci3.Size = New System.Drawing.Size(89, 16)
        Me.OptDci3.TabIndex = 3
        Me.OptDci3.TabStop = True
        Me.OptDci3.Text = "RadioButton1"
        Me.OptDci3.UseVisualStyleBackColor = True
        Me.OptDci3.Visible = False
        '
        'OptDci2
        '
        Me.OptDci2.AutoSize = True
        Me.OptDci2.Location = New System.Drawing.Point(0, 30)
        Me.OptDci2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci2.Name = "OptDci2"
        Me.OptDci2.Size = New System.Drawing.Size(89, 16)
        Me.OptDci2.TabIndex = 2
        Me.OptDci2.TabStop = True
        Me.OptDci2.Text = "RadioButton1"
        Me.OptDci2.UseVisualStyleBackColor = True
        Me.OptDci2.Visible = False
        '
        'OptDci1
        '
        Me.OptDci1.AutoSize = True
        Me.OptDci1.Location = New System.Drawing.Point(-2, 27)
        Me.OptDci1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci1.Name = "OptDci1"
        Me.OptDci1.Size = New System.Drawing.Size(89, 16)
        Me.OptDci1.TabIndex = 1
        Me.OptDci1.TabStop = True
        Me.OptDci1.Text = "RadioButton1"
        Me.OptDci1.UseVisualStyleBackColor = True
        Me.OptDci1.Visible = False
        '
        'OptDci0
        '
        Me.OptDci0.AutoSize = True
        Me.OptDci0.Location = New System.Drawing.Point(21, 9)
        Me.OptDci0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptDci0.Name = "OptDci0"
        Me.OptDci0.Size = New System.Drawing.Size(62, 16)
        Me.OptDci0.TabIndex = 0
        Me.OptDci0.TabStop = True
        Me.OptDci0.Text = "OptDci0"
        Me.OptDci0.UseVisualStyleBackColor = True
        Me.OptDci0.Visible = False
        '
        'FramNbr
        '
        Me.FramNbr.Controls.Add(Me.OptNbr21)
        Me.FramNbr.Controls.Add(Me.OptNbr18)
        Me.FramNbr.Controls.Add(Me.OptNbr20)
        Me.FramNbr.Controls.Add(Me.OptNbr19)
        Me.FramNbr.Controls.Add(Me.OptNbr17)
        Me.FramNbr.Controls.Add(Me.OptNbr16)
        Me.FramNbr.Controls.Add(Me.OptNbr15)
        Me.FramNbr.Controls.Add(Me.OptNbr14)
        Me.FramNbr.Controls.Add(Me.OptNbr13)
        Me.FramNbr.Controls.Add(Me.OptNbr12)
        Me.FramNbr.Controls.Add(Me.OptNbr11)
        Me.FramNbr.Controls.Add(Me.OptNbr10)
        Me.FramNbr.Controls.Add(Me.OptNbr9)
        Me.FramNbr.Controls.Add(Me.OptNbr8)
        Me.FramNbr.Controls.Add(Me.OptNbr7)
        Me.FramNbr.Controls.Add(Me.OptNbr6)
        Me.FramNbr.Controls.Add(Me.OptNbr5)
        Me.FramNbr.Controls.Add(Me.OptNbr4)
        Me.FramNbr.Controls.Add(Me.OptNbr3)
        Me.FramNbr.Controls.Add(Me.OptNbr2)
        Me.FramNbr.Controls.Add(Me.OptNbr1)
        Me.FramNbr.Controls.Add(Me.OptNbr0)
        Me.FramNbr.Location = New System.Drawing.Point(530, -36)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 16125
        Me.FramNbr.TabStop = False
        Me.FramNbr.Text = "FramNbr"
        '
        'OptNbr21
        '
        Me.OptNbr21.AutoSize = True
        Me.OptNbr21.Location = New System.Drawing.Point(51, 57)
        Me.OptNbr21.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr21.Name = "OptNbr21"
        Me.OptNbr21.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr21.TabIndex = 21
        Me.OptNbr21.TabStop = True
        Me.OptNbr21.Text = "RadioButton1"
        Me.OptNbr21.UseVisualStyleBackColor = True
        Me.OptNbr21.Visible = False
        '
        'OptNbr18
        '
        Me.OptNbr18.AutoSize = True
        Me.OptNbr18.Location = New System.Drawing.Point(43, 49)
        Me.OptNbr18.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr18.Name = "OptNbr18"
        Me.OptNbr18.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr18.TabIndex = 20
        Me.OptNbr18.TabStop = True
        Me.OptNbr18.Text = "RadioButton1"
        Me.OptNbr18.UseVisualStyleBackColor = True
        Me.OptNbr18.Visible = False
        '
        'OptNbr20
        '
        Me.OptNbr20.AutoSize = True
        Me.OptNbr20.Location = New System.Drawing.Point(20, 39)
        Me.OptNbr20.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr20.Name = "OptNbr20"
        Me.OptNbr20.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr20.TabIndex = 19
        Me.OptNbr20.TabStop = True
        Me.OptNbr20.Text = "RadioButton1"
        Me.OptNbr20.UseVisualStyleBackColor = True
        Me.OptNbr20.Visible = False
        '
        'OptNbr19
        '
        Me.OptNbr19.AutoSize = True
        Me.OptNbr19.Location = New System.Drawing.Point(21, 44)
        Me.OptNbr19.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr19.Name = "OptNbr19"
        Me.OptNbr19.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr19.TabIndex = 18
        Me.OptNbr19.TabStop = True
        Me.OptNbr19.Text = "RadioButton1"
        Me.OptNbr19.UseVisualStyleBackColor = True
        Me.OptNbr19.Visible = False
        '
        'OptNbr17
        '
        Me.OptNbr17.AutoSize = True
        Me.OptNbr17.Location = New System.Drawing.Point(35, 44)
        Me.OptNbr17.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr17.Name = "OptNbr17"
        Me.OptNbr17.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr17.TabIndex = 17
        Me.OptNbr17.TabStop = True
        Me.OptNbr17.Text = "RadioButton1"
        Me.OptNbr17.UseVisualStyleBackColor = True
        Me.OptNbr17.Visible = False
        '
        'OptNbr16
        '
        Me.OptNbr16.AutoSize = True
        Me.OptNbr16.Location = New System.Drawing.Point(31, 46)
        Me.OptNbr16.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr16.Name = "OptNbr16"
        Me.OptNbr16.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr16.TabIndex = 16
        Me.OptNbr16.TabStop = True
        Me.OptNbr16.Text = "RadioButton1"

    End Sub

End Class
