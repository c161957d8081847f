Partial Class ExpPkReport
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.Text1105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1105.Name = "Text1105"
        Me.Text1105.Size = New System.Drawing.Size(56, 22)
        Me.Text1105.TabIndex = 15904
        Me.Text1105.Text = "TextBox1"
        Me.Text1105.Visible = False
        '
        'Text1104
        '
        Me.Text1104.Location = New System.Drawing.Point(417, 443)
        Me.Text1104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1104.Name = "Text1104"
        Me.Text1104.Size = New System.Drawing.Size(56, 22)
        Me.Text1104.TabIndex = 15903
        Me.Text1104.Text = "TextBox1"
        Me.Text1104.Visible = False
        '
        'Text1103
        '
        Me.Text1103.Location = New System.Drawing.Point(409, 435)
        Me.Text1103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1103.Name = "Text1103"
        Me.Text1103.Size = New System.Drawing.Size(56, 22)
        Me.Text1103.TabIndex = 15902
        Me.Text1103.Text = "TextBox1"
        Me.Text1103.Visible = False
        '
        'Text1102
        '
        Me.Text1102.Location = New System.Drawing.Point(401, 427)
        Me.Text1102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1102.Name = "Text1102"
        Me.Text1102.Size = New System.Drawing.Size(56, 22)
        Me.Text1102.TabIndex = 15901
        Me.Text1102.Text = "TextBox1"
        Me.Text1102.Visible = False
        '
        'Text1101
        '
        Me.Text1101.Location = New System.Drawing.Point(393, 419)
        Me.Text1101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1101.Name = "Text1101"
        Me.Text1101.Size = New System.Drawing.Size(56, 22)
        Me.Text1101.TabIndex = 15900
        Me.Text1101.Text = "TextBox1"
        Me.Text1101.Visible = False
        '
        'Text1100
        '
        Me.Text1100.Location = New System.Drawing.Point(385, 411)
        Me.Text1100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text1100.Name = "Text1100"
        Me.Text1100.Size = New System.Drawing.Size(56, 22)
        Me.Text1100.TabIndex = 15899
        Me.Text1100.Text = "TextBox1"
        Me.Text1100.Visible = False
        '
        'Text199
        '
        Me.Text199.Location = New System.Drawing.Point(377, 403)
        Me.Text199.Margin = New System.Windows.Forms.Padding(0)
        Me.Text199.Name = "Text199"
        Me.Text199.Size = New System.Drawing.Size(56, 22)
        Me.Text199.TabIndex = 15898
        Me.Text199.Text = "TextBox1"
        Me.Text199.Visible = False
        '
        'Text198
        '
        Me.Text198.Location = New System.Drawing.Point(369, 395)
        Me.Text198.Margin = New System.Windows.Forms.Padding(0)
        Me.Text198.Name = "Text198"
        Me.Text198.Size = New System.Drawing.Size(56, 22)
        Me.Text198.TabIndex = 15897
        Me.Text198.Text = "TextBox1"
        Me.Text198.Visible = False
        '
        'Text197
        '
        Me.Text197.Location = New System.Drawing.Point(361, 387)
        Me.Text197.Margin = New System.Windows.Forms.Padding(0)
        Me.Text197.Name = "Text197"
        Me.Text197.Size = New System.Drawing.Size(56, 22)
        Me.Text197.TabIndex = 15896
        Me.Text197.Text = "TextBox1"
        Me.Text197.Visible = False
        '
        'Text196
        '
        Me.Text196.Location = New System.Drawing.Point(353, 379)
        Me.Text196.Margin = New System.Windows.Forms.Padding(0)
        Me.Text196.Name = "Text196"
        Me.Text196.Size = New System.Drawing.Size(56, 22)
        Me.Text196.TabIndex = 15895
        Me.Text196.Text = "TextBox1"
        Me.Text196.Visible = False
        '
        'Text195
        '
        Me.Text195.Location = New System.Drawing.Point(345, 371)
        Me.Text195.Margin = New System.Windows.Forms.Padding(0)
        Me.Text195.Name = "Text195"
        Me.Text195.Size = New System.Drawing.Size(56, 22)
        Me.Text195.TabIndex = 15894
        Me.Text195.Text = "TextBox1"
        Me.Text195.Visible = False
        '
        'Text194
        '
        Me.Text194.Location = New System.Drawing.Point(337, 363)
        Me.Text194.Margin = New System.Windows.Forms.Padding(0)
        Me.Text194.Name = "Text194"
        Me.Text194.Size = New System.Drawing.Size(56, 22)
        Me.Text194.TabIndex = 15893
        Me.Text194.Text = "TextBox1"
        Me.Text194.Visible = False
        '
        'Text193
        '
        Me.Text193.Location = New System.Drawing.Point(329, 355)
        Me.Text193.Margin = New System.Windows.Forms.Padding(0)
        Me.Text193.Name = "Text193"
        Me.Text193.Size = New System.Drawing.Size(56, 22)
        Me.Text193.TabIndex = 15892
        Me.Text193.Text = "TextBox1"
        Me.Text193.Visible = False
        '
        'Text192
        '
        Me.Text192.Location = New System.Drawing.Point(321, 347)
        Me.Text192.Margin = New System.Windows.Forms.Padding(0)
        Me.Text192.Name = "Text192"
        Me.Text192.Size = New System.Drawing.Size(56, 22)
        Me.Text192.TabIndex = 15891
        Me.Text192.Text = "TextBox1"
        Me.Text192.Visible = False
        '
        'Text191
        '
        Me.Text191.Location = New System.Drawing.Point(313, 339)
        Me.Text191.Margin = New System.Windows.Forms.Padding(0)
        Me.Text191.Name = "Text191"
        Me.Text191.Size = New System.Drawing.Size(56, 22)
        Me.Text191.TabIndex = 15890
        Me.Text191.Text = "TextBox1"
        Me.Text191.Visible = False
        '
        'Text190
        '
        Me.Text190.Location = New System.Drawing.Point(305, 331)
        Me.Text190.Margin = New System.Windows.Forms.Padding(0)
        Me.Text190.Name = "Text190"
        Me.Text190.Size = New System.Drawing.Size(56, 22)
        Me.Text190.TabIndex = 15889
        Me.Text190.Text = "TextBox1"
        Me.Text190.Visible = False
        '
        'Text189
        '
        Me.Text189.Location = New System.Drawing.Point(297, 323)
        Me.Text189.Margin = New System.Windows.Forms.Padding(0)
        Me.Text189.Name = "Text189"
        Me.Text189.Size = New System.Drawing.Size(56, 22)
        Me.Text189.TabIndex = 15888
        Me.Text189.Text = "TextBox1"
        Me.Text189.Visible = False
        '
        'Text188
        '
        Me.Text188.Location = New System.Drawing.Point(289, 315)
        Me.Text188.Margin = New System.Windows.Forms.Padding(0)
        Me.Text188.Name = "Text188"
        Me.Text188.Size = New System.Drawing.Size(56, 22)
        Me.Text188.TabIndex = 15887
        Me.Text188.Text = "TextBox1"
        Me.Text188.Visible = False
        '
        'Text187
        '
        Me.Text187.Location = New System.Drawing.Point(281, 307)
        Me.Text187.Margin = New System.Windows.Forms.Padding(0)
        Me.Text187.Name = "Text187"
        Me.Text187.Size = New System.Drawing.Size(56, 22)
        Me.Text187.TabIndex = 15886
        Me.Text187.Text = "TextBox1"
        Me.Text187.Visible = False
        '
        'Text186
        '
        Me.Text186.Location = New System.Drawing.Point(273, 299)
        Me.Text186.Margin = New System.Windows.Forms.Padding(0)
        Me.Text186.Name = "Text186"
        Me.Text186.Size = New System.Drawing.Size(56, 22)
        Me.Text186.TabIndex = 15885
        Me.Text186.Text = "TextBox1"
        Me.Text186.Visible = False
        '
        'Text185
        '
        Me.Text185.Location = New System.Drawing.Point(265, 291)
        Me.Text185.Margin = New System.Windows.Forms.Padding(0)
        Me.Text185.Name = "Text185"
        Me.Text185.Size = New System.Drawing.Size(56, 22)
        Me.Text185.TabIndex = 15884
        Me.Text185.Text = "TextBox1"
        Me.Text185.Visible = False
        '
        'Text184
        '
        Me.Text184.Location = New System.Drawing.Point(257, 283)
        Me.Text184.Margin = New System.Windows.Forms.Padding(0)
        Me.Text184.Name = "Text184"
        Me.Text184.Size = New System.Drawing.Size(56, 22)
        Me.Text184.TabIndex = 15883
        Me.Text184.Text = "TextBox1"
        Me.Text184.Visible = False
        '
        'Text183
        '
        Me.Text183.Location = New System.Drawing.Point(249, 275)
        Me.Text183.Margin = New System.Windows.Forms.Padding(0)
        Me.Text183.Name = "Text183"
        Me.Text183.Size = New System.Drawing.Size(56, 22)
        Me.Text183.TabIndex = 15882
        Me.Text183.Text = "TextBox1"
        Me.Text183.Visible = False
        '
        'Text182
        '
        Me.Text182.Location = New System.Drawing.Point(241, 267)
        Me.Text182.Margin = New System.Windows.Forms.Padding(0)
        Me.Text182.Name = "Text182"
        Me.Text182.Size = New System.Drawing.Size(56, 22)
        Me.Text182.TabIndex = 15881
        Me.Text182.Text = "TextBox1"
        Me.Text182.Visible = False
        '
        'Text181
        '
        Me.Text181.Location = New System.Drawing.Point(233, 259)
        Me.Text181.Margin = New System.Windows.Forms.Padding(0)
        Me.Text181.Name = "Text181"
        Me.Text181.Size = New System.Drawing.Size(56, 22)
        Me.Text181.TabIndex = 15880
        Me.Text181.Text = "TextBox1"
        Me.Text181.Visible = False
        '
        'Text180
        '
        Me.Text180.Location = New System.Drawing.Point(225, 251)
        Me.Text180.Margin = New System.Windows.Forms.Padding(0)
        Me.Text180.Name = "Text180"
        Me.Text180.Size = New System.Drawing.Size(56, 22)
        Me.Text180.TabIndex = 15879
        Me.Text180.Text = "TextBox1"
        Me.Text180.Visible = False
        '
        'Text179
        '
        Me.Text179.Location = New System.Drawing.Point(217, 243)
        Me.Text179.Margin = New System.Windows.Forms.Padding(0)
        Me.Text179.Name = "Text179"
        Me.Text179.Size = New System.Drawing.Size(56, 22)
        Me.Text179.TabIndex = 15878
        Me.Text179.Text = "TextBox1"
        Me.Text179.Visible = False
        '
        'Text178
        '
        Me.Text178.Location = New System.Drawing.Point(209, 235)
        Me.Text178.Margin = New System.Windows.Forms.Padding(0)
        Me.Text178.Name = "Text178"
        Me.Text178.Size = New System.Drawing.Size(56, 22)
        Me.Text178.TabIndex = 15877
        Me.Text178.Text = "TextBox1"
        Me.Text178.Visible = False
        '
        'Text177
        '
        Me.Text177.Location = New System.Drawing.Point(201, 227)
        Me.Text177.Margin = New System.Windows.Forms.Padding(0)
        Me.Text177.Name = "Text177"
        Me.Text177.Size = New System.Drawing.Size(56, 22)
        Me.Text177.TabIndex = 15876
        Me.Text177.Text = "TextBox1"
        Me.Text177.Visible = False
        '
        'Text176
        '
        Me.Text176.Location = New System.Drawing.Point(193, 219)
        Me.Text176.Margin = New System.Windows.Forms.Padding(0)
        Me.Text176.Name = "Text176"
        Me.Text176.Size = New System.Drawing.Size(56, 22)
        Me.Text176.TabIndex = 15875
        Me.Text176.Text = "TextBox1"
        Me.Text176.Visible = False
        '
        'Text175
        '
        Me.Text175.Location = New System.Drawing.Point(185, 211)
        Me.Text175.Margin = New System.Windows.Forms.Padding(0)
        Me.Text175.Name = "Text175"
        Me.Text175.Size = New System.Drawing.Size(56, 22)
        Me.Text175.TabIndex = 15874
        Me.Text175.Text = "TextBox1"
        Me.Text175.Visible = False
        '
        'Text174
        '
        Me.Text174.Location = New System.Drawing.Point(177, 203)
        Me.Text174.Margin = New System.Windows.Forms.Padding(0)
        Me.Text174.Name = "Text174"
        Me.Text174.Size = New System.Drawing.Size(56, 22)
        Me.Text174.TabIndex = 15873
        Me.Text174.Text = "TextBox1"
        Me.Text174.Visible = False
        '
        'Text173
        '
        Me.Text173.Location = New System.Drawing.Point(169, 195)
        Me.Text173.Margin = New System.Windows.Forms.Padding(0)
        Me.Text173.Name = "Text173"
        Me.Text173.Size = New System.Drawing.Size(56, 22)
        Me.Text173.TabIndex = 15872
        Me.Text173.Text = "TextBox1"
        Me.Text173.Visible = False
        '
        'Text172
        '
        Me.Text172.Location = New System.Drawing.Point(161, 187)
        Me.Text172.Margin = New System.Windows.Forms.Padding(0)
        Me.Text172.Name = "Text172"
        Me.Text172.Size = New System.Drawing.Size(56, 22)
        Me.Text172.TabIndex = 15871
        Me.Text172.Text = "TextBox1"
        Me.Text172.Visible = False
        '
        'Text171
        '
        Me.Text171.Location = New System.Drawing.Point(153, 179)
        Me.Text171.Margin = New System.Windows.Forms.Padding(0)
        Me.Text171.Name = "Text171"
        Me.Text171.Size = New System.Drawing.Size(56, 22)
        Me.Text171.TabIndex = 15870
        Me.Text171.Text = "TextBox1"
        Me.Text171.Visible = False
        '
        'Text170
        '
        Me.Text170.Location = New System.Drawing.Point(145, 171)
        Me.Text170.Margin = New System.Windows.Forms.Padding(0)
        Me.Text170.Name = "Text170"
        Me.Text170.Size = New System.Drawing.Size(56, 22)
        Me.Text170.TabIndex = 15869
        Me.Text170.Text = "TextBox1"
        Me.Text170.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(137, 163)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(56, 22)
        Me.Text169.TabIndex = 15868
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(129, 155)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(56, 22)
        Me.Text168.TabIndex = 15867
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(121, 147)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(56, 22)
        Me.Text167.TabIndex = 15866
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(113, 139)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(56, 22)
        Me.Text166.TabIndex = 15865
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(105, 131)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(56, 22)
        Me.Text165.TabIndex = 15864
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(97, 123)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(56, 22)
        Me.Text164.TabIndex = 15863
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(89, 115)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(56, 22)
        Me.Text163.TabIndex = 15862
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(81, 107)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(56, 22)
        Me.Text162.TabIndex = 15861
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(73, 99)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(56, 22)
        Me.Text161.TabIndex = 15860
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(65, 91)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(56, 22)
        Me.Text160.TabIndex = 15859
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(57, 83)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(56, 22)
        Me.Text159.TabIndex = 15858
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(49, 75)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(56, 22)
        Me.Text158.TabIndex = 15857
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(41, 67)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(56, 22)
        Me.Text157.TabIndex = 15856
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(33, 59)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(56, 22)
        Me.Text156.TabIndex = 15855
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(25, 51)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(56, 22)
        Me.Text155.TabIndex = 15854
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(17, 43)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(56, 22)
        Me.Text154.TabIndex = 15853
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(9, 35)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(56, 22)
        Me.Text153.TabIndex = 15852
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(1, 27)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(56, 22)
        Me.Text152.TabIndex = 15851
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(-7, 19)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(56, 22)
        Me.Text151.TabIndex = 15850
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(-15, 11)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(56, 22)
        Me.Text150.TabIndex = 15849
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(-23, 3)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(56, 22)
        Me.Text149.TabIndex = 15848
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(-31, -5)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(56, 22)
        Me.Text148.TabIndex = 15847
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(691, 718)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(56, 22)
        Me.Text147.TabIndex = 15846
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(683, 710)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(56, 22)
        Me.Text146.TabIndex = 15845
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(675, 702)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(56, 22)
        Me.Text145.TabIndex = 15844
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(667, 694)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 15843
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(659, 686)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 15842
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(651, 678)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 15841
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(643, 670)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 15840
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(635, 662)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 15839
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(627, 654)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 15838
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(619, 646)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 15837
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(611, 638)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 15836
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(603, 630)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 15835
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(595, 622)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 15834
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(587, 614)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 15833
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(579, 606)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 15832
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(571, 598)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 15831
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(563, 590)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 15830
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(555, 582)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 15829
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(547, 574)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 15828
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(539, 566)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 15827
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(531, 558)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 15826
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(523, 550)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 15825
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(515, 542)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 15824
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(507, 534)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 15823
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(499, 526)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 15822
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(491, 518)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 15821
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(483, 510)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 15820
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(475, 502)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 15819
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(467, 494)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 15818
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(459, 486)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 15817
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(451, 478)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 15816
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(443, 470)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 15815
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(435, 462)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 15814
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(427, 454)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 15813
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(419, 446)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 15812
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(411, 438)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 15811
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(403, 430)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 15810
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(395, 422)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 15809
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(387, 414)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 15808
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(379, 406)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 15807
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(371, 398)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 15806
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(363, 390)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 15805
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(355, 382)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 15804
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(347, 374)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 15803
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(339, 366)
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
        Me.Label18.Location = New System.Drawing.Point(387, 411)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 12)
        Me.Label18.TabIndex = 16249
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(427, 451)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(37, 12)
        Me.Label113.TabIndex = 16254
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(379, 403)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(37, 12)
        Me.Label17.TabIndex = 16248
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(371, 395)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(37, 12)
        Me.Label16.TabIndex = 16247
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(363, 387)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 12)
        Me.Label15.TabIndex = 16246
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(347, 371)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 12)
        Me.Label13.TabIndex = 16244
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(339, 363)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(37, 12)
        Me.Label12.TabIndex = 16243
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(331, 355)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 12)
        Me.Label11.TabIndex = 16242
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(428, 1)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 12)
        Me.Label10.TabIndex = 16241
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(554, 584)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 18)
        Me.Cmd08.TabIndex = 16240
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'CmdOdQtSt3
        '
        Me.CmdOdQtSt3.Location = New System.Drawing.Point(334, 369)
        Me.CmdOdQtSt3.Name = "CmdOdQtSt3"
        Me.CmdOdQtSt3.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt3.TabIndex = 16239
        Me.CmdOdQtSt3.Text = "Button1"
        Me.CmdOdQtSt3.UseVisualStyleBackColor = True
        Me.CmdOdQtSt3.Visible = False
        '
        'CmdOdQtSt2
        '
        Me.CmdOdQtSt2.Location = New System.Drawing.Point(326, 361)
        Me.CmdOdQtSt2.Name = "CmdOdQtSt2"
        Me.CmdOdQtSt2.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt2.TabIndex = 16238
        Me.CmdOdQtSt2.Text = "Button1"
        Me.CmdOdQtSt2.UseVisualStyleBackColor = True
        Me.CmdOdQtSt2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(355, 379)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 12)
        Me.Label14.TabIndex = 16245
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'CmdOdQtSt1
        '
        Me.CmdOdQtSt1.Location = New System.Drawing.Point(318, 353)
        Me.CmdOdQtSt1.Name = "CmdOdQtSt1"
        Me.CmdOdQtSt1.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt1.TabIndex = 16237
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
        Me.FramIndex.Location = New System.Drawing.Point(585, 58)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 16235
        Me.FramIndex.TabStop = False
        Me.FramIndex.Text = "FramIndex"
        Me.FramIndex.Visible = False
        '
        'FramDci
        '
        Me.FramDci.Controls.Add(Me.OptDci5)
        Me.FramDci.Controls.Add(Me.OptDci4)
        Me.FramDci.Controls.Add(Me.OptDci3)
        Me.FramDci.Controls.Add(Me.OptDci2)
        Me.FramDci.Controls.Add(Me.OptDci1)
        Me.FramDci.Controls.Add(Me.OptDci0)
        Me.FramDci.Location = New System.Drawing.Point(490, 50)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 53)
        Me.FramDci.TabIndex = 16234
        Me.FramDci.TabStop = False
        Me.FramDci.Text = "FramDci"
        Me.FramDci.Visible = False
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
        Me.FramNbr.Location = New System.Drawing.Point(492, 109)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 16236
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
        Me.OptNbr16.UseVisualStyleBackColor = True
        Me.OptNbr16.Visible = False
        '
        'OptNbr15
        '
        Me.OptNbr15.AutoSize = True
        Me.OptNbr15.Location = New System.Drawing.Point(24, 44)
        Me.OptNbr15.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr15.Name = "OptNbr15"
        Me.OptNbr15.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr15.TabIndex = 15
        Me.OptNbr15.TabStop = True
        Me.OptNbr15.Text = "RadioButton1"
        Me.OptNbr15.UseVisualStyleBackColor = True
        Me.OptNbr15.Visible = False
        '
        'OptNbr14
        '
        Me.OptNbr14.AutoSize = True
        Me.OptNbr14.Location = New System.Drawing.Point(27, 46)
        Me.OptNbr14.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr14.Name = "OptNbr14"
        Me.OptNbr14.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr14.TabIndex = 14
        Me.OptNbr14.TabStop = True
        Me.OptNbr14.Text = "RadioButton1"
        Me.OptNbr14.UseVisualStyleBackColor = True
        Me.OptNbr14.Visible = False
        '
        'OptNbr13
        '
        Me.OptNbr13.AutoSize = True
        Me.OptNbr13.Location = New System.Drawing.Point(40, 52)
        Me.OptNbr13.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr13.Name = "OptNbr13"
        Me.OptNbr13.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr13.TabIndex = 13
        Me.OptNbr13.TabStop = True
        Me.OptNbr13.Text = "RadioButton1"
        Me.OptNbr13.UseVisualStyleBackColor = True
        Me.OptNbr13.Visible = False
        '
        'OptNbr12
        '
        Me.OptNbr12.AutoSize = True
        Me.OptNbr12.Location = New System.Drawing.Point(31, 46)
        Me.OptNbr12.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr12.Name = "OptNbr12"
        Me.OptNbr12.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr12.TabIndex = 12
        Me.OptNbr12.TabStop = True
        Me.OptNbr12.Text = "RadioButton1"
        Me.OptNbr12.UseVisualStyleBackColor = True
        Me.OptNbr12.Visible = False
        '
        'OptNbr11
        '
        Me.OptNbr11.AutoSize = True
        Me.OptNbr11.Location = New System.Drawing.Point(26, 44)
        Me.OptNbr11.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr11.Name = "OptNbr11"
        Me.OptNbr11.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr11.TabIndex = 11
        Me.OptNbr11.TabStop = True
        Me.OptNbr11.Text = "RadioButton1"
        Me.OptNbr11.UseVisualStyleBackColor = True
        Me.OptNbr11.Visible = False
        '
        'OptNbr10
        '
        Me.OptNbr10.AutoSize = True
        Me.OptNbr10.Location = New System.Drawing.Point(35, 46)
        Me.OptNbr10.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr10.Name = "OptNbr10"
        Me.OptNbr10.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr10.TabIndex = 10
        Me.OptNbr10.TabStop = True
        Me.OptNbr10.Text = "RadioButton1"
        Me.OptNbr10.UseVisualStyleBackColor = True
        Me.OptNbr10.Visible = False
        '
        'OptNbr9
        '
        Me.OptNbr9.AutoSize = True
        Me.OptNbr9.Location = New System.Drawing.Point(47, 47)
        Me.OptNbr9.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr9.Name = "OptNbr9"
        Me.OptNbr9.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr9.TabIndex = 9
        Me.OptNbr9.TabStop = True
        Me.OptNbr9.Text = "RadioButton1"
        Me.OptNbr9.UseVisualStyleBackColor = True
        Me.OptNbr9.Visible = False
        '
        'OptNbr8
        '
        Me.OptNbr8.AutoSize = True
        Me.OptNbr8.Location = New System.Drawing.Point(43, 46)
        Me.OptNbr8.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr8.Name = "OptNbr8"
        Me.OptNbr8.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr8.TabIndex = 8
        Me.OptNbr8.TabStop = True
        Me.OptNbr8.Text = "RadioButton1"
        Me.OptNbr8.UseVisualStyleBackColor = True
        Me.OptNbr8.Visible = False
        '
        'OptNbr7
        '
        Me.OptNbr7.AutoSize = True
        Me.OptNbr7.Location = New System.Drawing.Point(91, 92)
        Me.OptNbr7.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr7.Name = "OptNbr7"
        Me.OptNbr7.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr7.TabIndex = 7
        Me.OptNbr7.TabStop = True
        Me.OptNbr7.Text = "RadioButton1"
        Me.OptNbr7.UseVisualStyleBackColor = True
        Me.OptNbr7.Visible = False
        '
        'OptNbr6
        '
        Me.OptNbr6.AutoSize = True
        Me.OptNbr6.Location = New System.Drawing.Point(83, 84)
        Me.OptNbr6.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr6.Name = "OptNbr6"
        Me.OptNbr6.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr6.TabIndex = 6
        Me.OptNbr6.TabStop = True
        Me.OptNbr6.Text = "RadioButton1"
        Me.OptNbr6.UseVisualStyleBackColor = True
        Me.OptNbr6.Visible = False
        '
        'OptNbr5
        '
        Me.OptNbr5.AutoSize = True
        Me.OptNbr5.Location = New System.Drawing.Point(75, 76)
        Me.OptNbr5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr5.Name = "OptNbr5"
        Me.OptNbr5.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr5.TabIndex = 5
        Me.OptNbr5.TabStop = True
        Me.OptNbr5.Text = "RadioButton1"
        Me.OptNbr5.UseVisualStyleBackColor = True
        Me.OptNbr5.Visible = False
        '
        'OptNbr4
        '
        Me.OptNbr4.AutoSize = True
        Me.OptNbr4.Location = New System.Drawing.Point(67, 68)
        Me.OptNbr4.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr4.Name = "OptNbr4"
        Me.OptNbr4.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr4.TabIndex = 4
        Me.OptNbr4.TabStop = True
        Me.OptNbr4.Text = "RadioButton1"
        Me.OptNbr4.UseVisualStyleBackColor = True
        Me.OptNbr4.Visible = False
        '
        'OptNbr3
        '
        Me.OptNbr3.AutoSize = True
        Me.OptNbr3.Location = New System.Drawing.Point(59, 60)
        Me.OptNbr3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr3.Name = "OptNbr3"
        Me.OptNbr3.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr3.TabIndex = 3
        Me.OptNbr3.TabStop = True
        Me.OptNbr3.Text = "RadioButton1"
        Me.OptNbr3.UseVisualStyleBackColor = True
        Me.OptNbr3.Visible = False
        '
        'OptNbr2
        '
        Me.OptNbr2.AutoSize = True
        Me.OptNbr2.Location = New System.Drawing.Point(51, 52)
        Me.OptNbr2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr2.Name = "OptNbr2"
        Me.OptNbr2.Size = New System.Drawing.Size(89, 16)
        Me.OptNbr2.TabIndex = 2
        Me.OptNbr2.TabStop = True
        Me.OptNbr2.Text = "RadioButton1"
        Me.OptNbr2.UseVisualStyleBackColor = True
        Me.OptNbr2.Visible = False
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
        'OptNbr0
        '
        Me.OptNbr0.AutoSize = True
        Me.OptNbr0.Location = New System.Drawing.Point(82, 15)
        Me.OptNbr0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr0.Name = "OptNbr0"
        Me.OptNbr0.Size = New System.Drawing.Size(64, 16)
        Me.OptNbr0.TabIndex = 0
        Me.OptNbr0.TabStop = True
        Me.OptNbr0.Text = "OptNbr0"
        Me.OptNbr0.UseVisualStyleBackColor = True
        Me.OptNbr0.Visible = False
        '
        'CmdAray3
        '
        Me.CmdAray3.Location = New System.Drawing.Point(345, 371)
        Me.CmdAray3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray3.Name = "CmdAray3"
        Me.CmdAray3.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray3.TabIndex = 16764
        Me.CmdAray3.TabStop = False
        Me.CmdAray3.Text = "Button1"
        Me.CmdAray3.UseVisualStyleBackColor = True
        Me.CmdAray3.Visible = False
        '
        'CmdMore
        '
        Me.CmdMore.Location = New System.Drawing.Point(305, 255)
        Me.CmdMore.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMore.Name = "CmdMore"
        Me.CmdMore.Size = New System.Drawing.Size(49, 24)
        Me.CmdMore.TabIndex = 16667
        Me.CmdMore.Text = "CmdMore"
        Me.CmdMore.UseVisualStyleBackColor = True
        Me.CmdMore.Visible = False
        '
        'Text730
        '
        Me.Text730.Location = New System.Drawing.Point(618, 644)
        Me.Text730.Margin = New System.Windows.Forms.Padding(0)
        Me.Text730.Name = "Text730"
        Me.Text730.Size = New System.Drawing.Size(58, 22)
        Me.Text730.TabIndex = 16666
        Me.Text730.Text = "TextBox1"
        Me.Text730.Visible = False
        '
        'Text729
        '
        Me.Text729.Location = New System.Drawing.Point(610, 636)
        Me.Text729.Margin = New System.Windows.Forms.Padding(0)
        Me.Text729.Name = "Text729"
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 16665
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(602, 628)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 16664
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(594, 620)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 16663
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(586, 612)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 16662
        Me.Text726.Text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(578, 604)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 16661
        Me.Text725.Text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(570, 596)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 16660
        Me.Text724.Text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(562, 588)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 16659
        Me.Text723.Text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(554, 580)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 16658
        Me.Text722.Text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(546, 572)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 16657
        Me.Text721.Text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(83, 446)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 16656
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(538, 564)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 16655
        Me.Text821.Text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(530, 556)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 16654
        Me.Text820.Text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(522, 548)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 16653
        Me.Text819.Text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(514, 540)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 16652
        Me.Text818.Text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(506, 532)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 16651
        Me.Text817.Text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(498, 524)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 16650
        Me.Text816.Text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(490, 516)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 16649
        Me.Text815.Text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(482, 508)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 16648
        Me.Text814.Text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(474, 500)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 16647
        Me.Text813.Text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(466, 492)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 16646
        Me.Text611.Text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(458, 484)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 16645
        Me.Text812.Text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(450, 476)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 16644
        Me.Text811.Text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(442, 468)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 16643
        Me.Text810.Text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(434, 460)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 16642
        Me.Text89.Text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(426, 452)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 16641
        Me.Text88.Text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(418, 444)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 16640
        Me.Text87.Text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(410, 436)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 16639
        Me.Text86.Text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(218, 100)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 16638
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(333, 364)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 16637
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(325, 356)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 16636
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(283, 229)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 16635
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(402, 428)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 16634
        Me.Text620.Text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(394, 420)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 16633
        Me.Text619.Text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(386, 412)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 16632
        Me.Text618.Text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(378, 404)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 16631
        Me.Text617.Text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(370, 396)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 16630
        Me.Text616.Text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(362, 388)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 16629
        Me.Text615.Text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(354, 380)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
    End Sub

End Class
