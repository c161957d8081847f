Partial Class ExpAcnt1Rt
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Me.Text710.Location = New System.Drawing.Point(7, -150)
        Me.Text710.Margin = New System.Windows.Forms.Padding(0)
        Me.Text710.Name = "Text710"
        Me.Text710.Size = New System.Drawing.Size(58, 22)
        Me.Text710.TabIndex = 17250
        Me.Text710.Text = "TextBox1"
        Me.Text710.Visible = False
        '
        'Text79
        '
        Me.Text79.Location = New System.Drawing.Point(7, -150)
        Me.Text79.Margin = New System.Windows.Forms.Padding(0)
        Me.Text79.Name = "Text79"
        Me.Text79.Size = New System.Drawing.Size(58, 22)
        Me.Text79.TabIndex = 17249
        Me.Text79.Text = "TextBox1"
        Me.Text79.Visible = False
        '
        'Text78
        '
        Me.Text78.Location = New System.Drawing.Point(7, -150)
        Me.Text78.Margin = New System.Windows.Forms.Padding(0)
        Me.Text78.Name = "Text78"
        Me.Text78.Size = New System.Drawing.Size(58, 22)
        Me.Text78.TabIndex = 17248
        Me.Text78.Text = "TextBox1"
        Me.Text78.Visible = False
        '
        'Text77
        '
        Me.Text77.Location = New System.Drawing.Point(7, -150)
        Me.Text77.Margin = New System.Windows.Forms.Padding(0)
        Me.Text77.Name = "Text77"
        Me.Text77.Size = New System.Drawing.Size(58, 22)
        Me.Text77.TabIndex = 17247
        Me.Text77.Text = "TextBox1"
        Me.Text77.Visible = False
        '
        'Text76
        '
        Me.Text76.Location = New System.Drawing.Point(7, -150)
        Me.Text76.Margin = New System.Windows.Forms.Padding(0)
        Me.Text76.Name = "Text76"
        Me.Text76.Size = New System.Drawing.Size(58, 22)
        Me.Text76.TabIndex = 17246
        Me.Text76.Text = "TextBox1"
        Me.Text76.Visible = False
        '
        'Text75
        '
        Me.Text75.Location = New System.Drawing.Point(7, -150)
        Me.Text75.Margin = New System.Windows.Forms.Padding(0)
        Me.Text75.Name = "Text75"
        Me.Text75.Size = New System.Drawing.Size(58, 22)
        Me.Text75.TabIndex = 17245
        Me.Text75.Text = "TextBox1"
        Me.Text75.Visible = False
        '
        'Text74
        '
        Me.Text74.Location = New System.Drawing.Point(7, -150)
        Me.Text74.Margin = New System.Windows.Forms.Padding(0)
        Me.Text74.Name = "Text74"
        Me.Text74.Size = New System.Drawing.Size(58, 22)
        Me.Text74.TabIndex = 17244
        Me.Text74.Text = "TextBox1"
        Me.Text74.Visible = False
        '
        'Text73
        '
        Me.Text73.Location = New System.Drawing.Point(7, -150)
        Me.Text73.Margin = New System.Windows.Forms.Padding(0)
        Me.Text73.Name = "Text73"
        Me.Text73.Size = New System.Drawing.Size(58, 22)
        Me.Text73.TabIndex = 17243
        Me.Text73.Text = "TextBox1"
        Me.Text73.Visible = False
        '
        'Text72
        '
        Me.Text72.Location = New System.Drawing.Point(7, -150)
        Me.Text72.Margin = New System.Windows.Forms.Padding(0)
        Me.Text72.Name = "Text72"
        Me.Text72.Size = New System.Drawing.Size(58, 22)
        Me.Text72.TabIndex = 17242
        Me.Text72.Text = "TextBox1"
        Me.Text72.Visible = False
        '
        'Text71
        '
        Me.Text71.Location = New System.Drawing.Point(7, -150)
        Me.Text71.Margin = New System.Windows.Forms.Padding(0)
        Me.Text71.Name = "Text71"
        Me.Text71.Size = New System.Drawing.Size(58, 22)
        Me.Text71.TabIndex = 17241
        Me.Text71.Text = "TextBox1"
        Me.Text71.Visible = False
        '
        'Text70
        '
        Me.Text70.Location = New System.Drawing.Point(475, 154)
        Me.Text70.Margin = New System.Windows.Forms.Padding(0)
        Me.Text70.Name = "Text70"
        Me.Text70.Size = New System.Drawing.Size(58, 22)
        Me.Text70.TabIndex = 17240
        Me.Text70.Text = "Text70"
        Me.Text70.Visible = False
        '
        'Text610
        '
        Me.Text610.Location = New System.Drawing.Point(7, -150)
        Me.Text610.Margin = New System.Windows.Forms.Padding(0)
        Me.Text610.Name = "Text610"
        Me.Text610.Size = New System.Drawing.Size(58, 22)
        Me.Text610.TabIndex = 17239
        Me.Text610.Text = "TextBox1"
        Me.Text610.Visible = False
        '
        'Text69
        '
        Me.Text69.Location = New System.Drawing.Point(7, -150)
        Me.Text69.Margin = New System.Windows.Forms.Padding(0)
        Me.Text69.Name = "Text69"
        Me.Text69.Size = New System.Drawing.Size(58, 22)
        Me.Text69.TabIndex = 17238
        Me.Text69.Text = "TextBox1"
        Me.Text69.Visible = False
        '
        'Text68
        '
        Me.Text68.Location = New System.Drawing.Point(727, 570)
        Me.Text68.Margin = New System.Windows.Forms.Padding(0)
        Me.Text68.Name = "Text68"
        Me.Text68.Size = New System.Drawing.Size(58, 22)
        Me.Text68.TabIndex = 17237
        Me.Text68.Text = "TextBox1"
        Me.Text68.Visible = False
        '
        'Text67
        '
        Me.Text67.Location = New System.Drawing.Point(719, 562)
        Me.Text67.Margin = New System.Windows.Forms.Padding(0)
        Me.Text67.Name = "Text67"
        Me.Text67.Size = New System.Drawing.Size(58, 22)
        Me.Text67.TabIndex = 17236
        Me.Text67.Text = "TextBox1"
        Me.Text67.Visible = False
        '
        'Text66
        '
        Me.Text66.Location = New System.Drawing.Point(711, 554)
        Me.Text66.Margin = New System.Windows.Forms.Padding(0)
        Me.Text66.Name = "Text66"
        Me.Text66.Size = New System.Drawing.Size(58, 22)
        Me.Text66.TabIndex = 17235
        Me.Text66.Text = "TextBox1"
        Me.Text66.Visible = False
        '
        'Text65
        '
        Me.Text65.Location = New System.Drawing.Point(703, 546)
        Me.Text65.Margin = New System.Windows.Forms.Padding(0)
        Me.Text65.Name = "Text65"
        Me.Text65.Size = New System.Drawing.Size(58, 22)
        Me.Text65.TabIndex = 17234
        Me.Text65.Text = "TextBox1"
        Me.Text65.Visible = False
        '
        'Text64
        '
        Me.Text64.Location = New System.Drawing.Point(695, 538)
        Me.Text64.Margin = New System.Windows.Forms.Padding(0)
        Me.Text64.Name = "Text64"
        Me.Text64.Size = New System.Drawing.Size(58, 22)
        Me.Text64.TabIndex = 17233
        Me.Text64.Text = "TextBox1"
        Me.Text64.Visible = False
        '
        'Text63
        '
        Me.Text63.Location = New System.Drawing.Point(687, 530)
        Me.Text63.Margin = New System.Windows.Forms.Padding(0)
        Me.Text63.Name = "Text63"
        Me.Text63.Size = New System.Drawing.Size(58, 22)
        Me.Text63.TabIndex = 17232
        Me.Text63.Text = "TextBox1"
        Me.Text63.Visible = False
        '
        'Text62
        '
        Me.Text62.Location = New System.Drawing.Point(679, 522)
        Me.Text62.Margin = New System.Windows.Forms.Padding(0)
        Me.Text62.Name = "Text62"
        Me.Text62.Size = New System.Drawing.Size(58, 22)
        Me.Text62.TabIndex = 17231
        Me.Text62.Text = "TextBox1"
        Me.Text62.Visible = False
        '
        'Text61
        '
        Me.Text61.Location = New System.Drawing.Point(671, 514)
        Me.Text61.Margin = New System.Windows.Forms.Padding(0)
        Me.Text61.Name = "Text61"
        Me.Text61.Size = New System.Drawing.Size(58, 22)
        Me.Text61.TabIndex = 17230
        Me.Text61.Text = "TextBox1"
        Me.Text61.Visible = False
        '
        'Text60
        '
        Me.Text60.Location = New System.Drawing.Point(475, 133)
        Me.Text60.Margin = New System.Windows.Forms.Padding(0)
        Me.Text60.Name = "Text60"
        Me.Text60.Size = New System.Drawing.Size(58, 22)
        Me.Text60.TabIndex = 17229
        Me.Text60.Text = "Text60"
        Me.Text60.Visible = False
        '
        'Text520
        '
        Me.Text520.Location = New System.Drawing.Point(663, 506)
        Me.Text520.Margin = New System.Windows.Forms.Padding(0)
        Me.Text520.Name = "Text520"
        Me.Text520.Size = New System.Drawing.Size(58, 22)
        Me.Text520.TabIndex = 17228
        Me.Text520.Text = "TextBox1"
        Me.Text520.Visible = False
        '
        'Text518
        '
        Me.Text518.Location = New System.Drawing.Point(655, 498)
        Me.Text518.Margin = New System.Windows.Forms.Padding(0)
        Me.Text518.Name = "Text518"
        Me.Text518.Size = New System.Drawing.Size(58, 22)
        Me.Text518.TabIndex = 17227
        Me.Text518.Text = "TextBox1"
        Me.Text518.Visible = False
        '
        'Text519
        '
        Me.Text519.Location = New System.Drawing.Point(647, 490)
        Me.Text519.Margin = New System.Windows.Forms.Padding(0)
        Me.Text519.Name = "Text519"
        Me.Text519.Size = New System.Drawing.Size(58, 22)
        Me.Text519.TabIndex = 17226
        Me.Text519.Text = "TextBox1"
        Me.Text519.Visible = False
        '
        'Text517
        '
        Me.Text517.Location = New System.Drawing.Point(639, 482)
        Me.Text517.Margin = New System.Windows.Forms.Padding(0)
        Me.Text517.Name = "Text517"
        Me.Text517.Size = New System.Drawing.Size(58, 22)
        Me.Text517.TabIndex = 17225
        Me.Text517.Text = "TextBox1"
        Me.Text517.Visible = False
        '
        'Text516
        '
        Me.Text516.Location = New System.Drawing.Point(631, 474)
        Me.Text516.Margin = New System.Windows.Forms.Padding(0)
        Me.Text516.Name = "Text516"
        Me.Text516.Size = New System.Drawing.Size(58, 22)
        Me.Text516.TabIndex = 17224
        Me.Text516.Text = "TextBox1"
        Me.Text516.Visible = False
        '
        'Text515
        '
        Me.Text515.Location = New System.Drawing.Point(623, 466)
        Me.Text515.Margin = New System.Windows.Forms.Padding(0)
        Me.Text515.Name = "Text515"
        Me.Text515.Size = New System.Drawing.Size(58, 22)
        Me.Text515.TabIndex = 17223
        Me.Text515.Text = "TextBox1"
        Me.Text515.Visible = False
        '
        'Text514
        '
        Me.Text514.Location = New System.Drawing.Point(615, 458)
        Me.Text514.Margin = New System.Windows.Forms.Padding(0)
        Me.Text514.Name = "Text514"
        Me.Text514.Size = New System.Drawing.Size(58, 22)
        Me.Text514.TabIndex = 17222
        Me.Text514.Text = "TextBox1"
        Me.Text514.Visible = False
        '
        'Text513
        '
        Me.Text513.Location = New System.Drawing.Point(607, 450)
        Me.Text513.Margin = New System.Windows.Forms.Padding(0)
        Me.Text513.Name = "Text513"
        Me.Text513.Size = New System.Drawing.Size(58, 22)
        Me.Text513.TabIndex = 17221
        Me.Text513.Text = "TextBox1"
        Me.Text513.Visible = False
        '
        'Text512
        '
        Me.Text512.Location = New System.Drawing.Point(599, 442)
        Me.Text512.Margin = New System.Windows.Forms.Padding(0)
        Me.Text512.Name = "Text512"
        Me.Text512.Size = New System.Drawing.Size(58, 22)
        Me.Text512.TabIndex = 17220
        Me.Text512.Text = "TextBox1"
        Me.Text512.Visible = False
        '
        'Text511
        '
        Me.Text511.Location = New System.Drawing.Point(591, 434)
        Me.Text511.Margin = New System.Windows.Forms.Padding(0)
        Me.Text511.Name = "Text511"
        Me.Text511.Size = New System.Drawing.Size(58, 22)
        Me.Text511.TabIndex = 17219
        Me.Text511.Text = "TextBox1"
        Me.Text511.Visible = False
        '
        'Text510
        '
        Me.Text510.Location = New System.Drawing.Point(583, 426)
        Me.Text510.Margin = New System.Windows.Forms.Padding(0)
        Me.Text510.Name = "Text510"
        Me.Text510.Size = New System.Drawing.Size(58, 22)
        Me.Text510.TabIndex = 17218
        Me.Text510.Text = "TextBox1"
        Me.Text510.Visible = False
        '
        'Text59
        '
        Me.Text59.Location = New System.Drawing.Point(575, 418)
        Me.Text59.Margin = New System.Windows.Forms.Padding(0)
        Me.Text59.Name = "Text59"
        Me.Text59.Size = New System.Drawing.Size(58, 22)
        Me.Text59.TabIndex = 17217
        Me.Text59.Text = "TextBox1"
        Me.Text59.Visible = False
        '
        'Text58
        '
        Me.Text58.Location = New System.Drawing.Point(567, 410)
        Me.Text58.Margin = New System.Windows.Forms.Padding(0)
        Me.Text58.Name = "Text58"
        Me.Text58.Size = New System.Drawing.Size(58, 22)
        Me.Text58.TabIndex = 17216
        Me.Text58.Text = "TextBox1"
        Me.Text58.Visible = False
        '
        'Text57
        '
        Me.Text57.Location = New System.Drawing.Point(559, 402)
        Me.Text57.Margin = New System.Windows.Forms.Padding(0)
        Me.Text57.Name = "Text57"
        Me.Text57.Size = New System.Drawing.Size(58, 22)
        Me.Text57.TabIndex = 17215
        Me.Text57.Text = "TextBox1"
        Me.Text57.Visible = False
        '
        'Text56
        '
        Me.Text56.Location = New System.Drawing.Point(551, 394)
        Me.Text56.Margin = New System.Windows.Forms.Padding(0)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(58, 22)
        Me.Text56.TabIndex = 17214
        Me.Text56.Text = "TextBox1"
        Me.Text56.Visible = False
        '
        'Text55
        '
        Me.Text55.Location = New System.Drawing.Point(543, 386)
        Me.Text55.Margin = New System.Windows.Forms.Padding(0)
        Me.Text55.Name = "Text55"
        Me.Text55.Size = New System.Drawing.Size(58, 22)
        Me.Text55.TabIndex = 17213
        Me.Text55.Text = "TextBox1"
        Me.Text55.Visible = False
        '
        'Text53
        '
        Me.Text53.Location = New System.Drawing.Point(527, 370)
        Me.Text53.Margin = New System.Windows.Forms.Padding(0)
        Me.Text53.Name = "Text53"
        Me.Text53.Size = New System.Drawing.Size(58, 22)
        Me.Text53.TabIndex = 17211
        Me.Text53.Text = "TextBox1"
        Me.Text53.Visible = False
        '
        'Text50
        '
        Me.Text50.Location = New System.Drawing.Point(477, 109)
        Me.Text50.Margin = New System.Windows.Forms.Padding(0)
        Me.Text50.Name = "Text50"
        Me.Text50.Size = New System.Drawing.Size(58, 22)
        Me.Text50.TabIndex = 17208
        Me.Text50.Text = "Text50"
        Me.Text50.Visible = False
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(503, 346)
        Me.Text4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(58, 22)
        Me.Text4110.TabIndex = 17207
        Me.Text4110.Text = "TextBox1"
        Me.Text4110.Visible = False
        '
        'Text52
        '
        Me.Text52.Location = New System.Drawing.Point(519, 362)
        Me.Text52.Margin = New System.Windows.Forms.Padding(0)
        Me.Text52.Name = "Text52"
        Me.Text52.Size = New System.Drawing.Size(58, 22)
        Me.Text52.TabIndex = 17210
        Me.Text52.Text = "TextBox1"
        Me.Text52.Visible = False
        '
        'Text51
        '
        Me.Text51.Location = New System.Drawing.Point(511, 354)
        Me.Text51.Margin = New System.Windows.Forms.Padding(0)
        Me.Text51.Name = "Text51"
        Me.Text51.Size = New System.Drawing.Size(58, 22)
        Me.Text51.TabIndex = 17209
        Me.Text51.Text = "TextBox1"
        Me.Text51.Visible = False
        '
        'Text54
        '
        Me.Text54.Location = New System.Drawing.Point(535, 378)
        Me.Text54.Margin = New System.Windows.Forms.Padding(0)
        Me.Text54.Name = "Text54"
        Me.Text54.Size = New System.Drawing.Size(58, 22)
        Me.Text54.TabIndex = 17212
        Me.Text54.Text = "TextBox1"
        Me.Text54.Visible = False
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(495, 338)
        Me.Text4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(58, 22)
        Me.Text4109.TabIndex = 17206
        Me.Text4109.Text = "TextBox1"
        Me.Text4109.Visible = False
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(487, 330)
        Me.Text4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(58, 22)
        Me.Text4108.TabIndex = 17205
        Me.Text4108.Text = "TextBox1"
        Me.Text4108.Visible = False
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(463, 306)
        Me.Text4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(58, 22)
        Me.Text4105.TabIndex = 17202
        Me.Text4105.Text = "TextBox1"
        Me.Text4105.Visible = False
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(423, 266)
        Me.Text4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(58, 22)
        Me.Text4100.TabIndex = 17197
        Me.Text4100.Text = "TextBox1"
        Me.Text4100.Visible = False
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(479, 322)
        Me.Text4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(58, 22)
        Me.Text4107.TabIndex = 17204
        Me.Text4107.Text = "TextBox1"
        Me.Text4107.Visible = False
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(471, 314)
        Me.Text4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(58, 22)
        Me.Text4106.TabIndex = 17203
        Me.Text4106.Text = "TextBox1"
        Me.Text4106.Visible = False
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(455, 298)
        Me.Text4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(58, 22)
        Me.Text4104.TabIndex = 17201
        Me.Text4104.Text = "TextBox1"
        Me.Text4104.Visible = False
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(447, 290)
        Me.Text4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(58, 22)
        Me.Text4103.TabIndex = 17200
        Me.Text4103.Text = "TextBox1"
        Me.Text4103.Visible = False
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(439, 282)
        Me.Text4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(58, 22)
        Me.Text4102.TabIndex = 17199
        Me.Text4102.Text = "TextBox1"
        Me.Text4102.Visible = False
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(431, 274)
        Me.Text4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(58, 22)
        Me.Text4101.TabIndex = 17198
        Me.Text4101.Text = "TextBox1"
        Me.Text4101.Visible = False
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(415, 258)
        Me.Text499.Margin = New System.Windows.Forms.Padding(0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(58, 22)
        Me.Text499.TabIndex = 17196
        Me.Text499.Text = "TextBox1"
        Me.Text499.Visible = False
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(407, 250)
        Me.Text498.Margin = New System.Windows.Forms.Padding(0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(58, 22)
        Me.Text498.TabIndex = 17195
        Me.Text498.Text = "TextBox1"
        Me.Text498.Visible = False
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(399, 242)
        Me.Text497.Margin = New System.Windows.Forms.Padding(0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(58, 22)
        Me.Text497.TabIndex = 17194
        Me.Text497.Text = "TextBox1"
        Me.Text497.Visible = False
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(391, 234)
        Me.Text496.Margin = New System.Windows.Forms.Padding(0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(58, 22)
        Me.Text496.TabIndex = 17193
        Me.Text496.Text = "TextBox1"
        Me.Text496.Visible = False
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(383, 226)
        Me.Text495.Margin = New System.Windows.Forms.Padding(0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(58, 22)
        Me.Text495.TabIndex = 17192
        Me.Text495.Text = "TextBox1"
        Me.Text495.Visible = False
        '
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(375, 218)
        Me.Text494.Margin = New System.Windows.Forms.Padding(0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(58, 22)
        Me.Text494.TabIndex = 17191
        Me.Text494.Text = "TextBox1"
        Me.Text494.Visible = False
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(367, 210)
        Me.Text493.Margin = New System.Windows.Forms.Padding(0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(58, 22)
        Me.Text493.TabIndex = 17190
        Me.Text493.Text = "TextBox1"
        Me.Text493.Visible = False
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(359, 202)
        Me.Text492.Margin = New System.Windows.Forms.Padding(0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(58, 22)
        Me.Text492.TabIndex = 17189
        Me.Text492.Text = "TextBox1"
        Me.Text492.Visible = False
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(351, 194)
        Me.Text491.Margin = New System.Windows.Forms.Padding(0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(58, 22)
        Me.Text491.TabIndex = 17188
        Me.Text491.Text = "TextBox1"
        Me.Text491.Visible = False
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(343, 186)
        Me.Text490.Margin = New System.Windows.Forms.Padding(0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(58, 22)
        Me.Text490.TabIndex = 17187
        Me.Text490.Text = "TextBox1"
        Me.Text490.Visible = False
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(335, 178)
        Me.Text489.Margin = New System.Windows.Forms.Padding(0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(58, 22)
        Me.Text489.TabIndex = 17186
        Me.Text489.Text = "TextBox1"
        Me.Text489.Visible = False
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(327, 170)
        Me.Text488.Margin = New System.Windows.Forms.Padding(0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(58, 22)
        Me.Text488.TabIndex = 17185
        Me.Text488.Text = "TextBox1"
        Me.Text488.Visible = False
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(319, 162)
        Me.Text487.Margin = New System.Windows.Forms.Padding(0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(58, 22)
        Me.Text487.TabIndex = 17184
        Me.Text487.Text = "TextBox1"
        Me.Text487.Visible = False
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(311, 154)
        Me.Text486.Margin = New System.Windows.Forms.Padding(0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(58, 22)
        Me.Text486.TabIndex = 17183
        Me.Text486.Text = "TextBox1"
        Me.Text486.Visible = False
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(303, 146)
        Me.Text485.Margin = New System.Windows.Forms.Padding(0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(58, 22)
        Me.Text485.TabIndex = 17182
        Me.Text485.Text = "TextBox1"
        Me.Text485.Visible = False
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(295, 138)
        Me.Text484.Margin = New System.Windows.Forms.Padding(0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(58, 22)
        Me.Text484.TabIndex = 17181
        Me.Text484.Text = "TextBox1"
        Me.Text484.Visible = False
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(287, 130)
        Me.Text483.Margin = New System.Windows.Forms.Padding(0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(58, 22)
        Me.Text483.TabIndex = 17180
        Me.Text483.Text = "TextBox1"
        Me.Text483.Visible = False
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(271, 114)
        Me.Text481.Margin = New System.Windows.Forms.Padding(0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(58, 22)
        Me.Text481.TabIndex = 17178
        Me.Text481.Text = "TextBox1"
        Me.Text481.Visible = False
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(279, 122)
        Me.Text482.Margin = New System.Windows.Forms.Padding(0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(58, 22)
        Me.Text482.TabIndex = 17179
        Me.Text482.Text = "TextBox1"
        Me.Text482.Visible = False
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(263, 106)
        Me.Text480.Margin = New System.Windows.Forms.Padding(0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(58, 22)
        Me.Text480.TabIndex = 17177
        Me.Text480.Text = "TextBox1"
        Me.Text480.Visible = False
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(255, 98)
        Me.Text479.Margin = New System.Windows.Forms.Padding(0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(58, 22)
        Me.Text479.TabIndex = 17176
        Me.Text479.Text = "TextBox1"
        Me.Text479.Visible = False
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(247, 90)
        Me.Text478.Margin = New System.Windows.Forms.Padding(0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(58, 22)
        Me.Text478.TabIndex = 17175
        Me.Text478.Text = "TextBox1"
        Me.Text478.Visible = False
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(239, 82)
        Me.Text477.Margin = New System.Windows.Forms.Padding(0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(58, 22)
        Me.Text477.TabIndex = 17174
        Me.Text477.Text = "TextBox1"
        Me.Text477.Visible = False
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(231, 74)
        Me.Text476.Margin = New System.Windows.Forms.Padding(0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(58, 22)
        Me.Text476.TabIndex = 17173
        Me.Text476.Text = "TextBox1"
        Me.Text476.Visible = False
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(223, 66)
        Me.Text475.Margin = New System.Windows.Forms.Padding(0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(58, 22)
        Me.Text475.TabIndex = 17172
        Me.Text475.Text = "TextBox1"
        Me.Text475.Visible = False
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(215, 58)
        Me.Text474.Margin = New System.Windows.Forms.Padding(0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(58, 22)
        Me.Text474.TabIndex = 17171
        Me.Text474.Text = "TextBox1"
        Me.Text474.Visible = False
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(207, 50)
        Me.Text473.Margin = New System.Windows.Forms.Padding(0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(58, 22)
        Me.Text473.TabIndex = 17170
        Me.Text473.Text = "TextBox1"
        Me.Text473.Visible = False
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(199, 42)
        Me.Text472.Margin = New System.Windows.Forms.Padding(0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(58, 22)
        Me.Text472.TabIndex = 17169
        Me.Text472.Text = "TextBox1"
        Me.Text472.Visible = False
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(191, 34)
        Me.Text471.Margin = New System.Windows.Forms.Padding(0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(58, 22)
        Me.Text471.TabIndex = 17168
        Me.Text471.Text = "TextBox1"
        Me.Text471.Visible = False
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(183, 26)
        Me.Text470.Margin = New System.Windows.Forms.Padding(0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(58, 22)
        Me.Text470.TabIndex = 17167
        Me.Text470.Text = "TextBox1"
        Me.Text470.Visible = False
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(175, 18)
        Me.Text469.Margin = New System.Windows.Forms.Padding(0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(58, 22)
        Me.Text469.TabIndex = 17166
        Me.Text469.Text = "TextBox1"
        Me.Text469.Visible = False
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(167, 10)
        Me.Text468.Margin = New System.Windows.Forms.Padding(0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(58, 22)
        Me.Text468.TabIndex = 17165
        Me.Text468.Text = "TextBox1"
        Me.Text468.Visible = False
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(159, 2)
        Me.Text467.Margin = New System.Windows.Forms.Padding(0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(58, 22)
        Me.Text467.TabIndex = 17164
        Me.Text467.Text = "TextBox1"
        Me.Text467.Visible = False
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(151, -6)
        Me.Text466.Margin = New System.Windows.Forms.Padding(0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(58, 22)
        Me.Text466.TabIndex = 17163
        Me.Text466.Text = "TextBox1"
        Me.Text466.Visible = False
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(143, -14)
        Me.Text465.Margin = New System.Windows.Forms.Padding(0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(58, 22)
        Me.Text465.TabIndex = 17162
        Me.Text465.Text = "TextBox1"
        Me.Text465.Visible = False
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(135, -22)
        Me.Text464.Margin = New System.Windows.Forms.Padding(0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(58, 22)
        Me.Text464.TabIndex = 17161
        Me.Text464.Text = "TextBox1"
        Me.Text464.Visible = False
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(127, -30)
        Me.Text463.Margin = New System.Windows.Forms.Padding(0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(58, 22)
        Me.Text463.TabIndex = 17160
        Me.Text463.Text = "TextBox1"
        Me.Text463.Visible = False
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(119, -38)
        Me.Text462.Margin = New System.Windows.Forms.Padding(0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(58, 22)
        Me.Text462.TabIndex = 17159
        Me.Text462.Text = "TextBox1"
        Me.Text462.Visible = False
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(111, -46)
        Me.Text461.Margin = New System.Windows.Forms.Padding(0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(58, 22)
        Me.Text461.TabIndex = 17158
        Me.Text461.Text = "TextBox1"
        Me.Text461.Visible = False
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(103, -54)
        Me.Text460.Margin = New System.Windows.Forms.Padding(0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(58, 22)
        Me.Text460.TabIndex = 17157
        Me.Text460.Text = "TextBox1"
        Me.Text460.Visible = False
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(95, -62)
        Me.Text459.Margin = New System.Windows.Forms.Padding(0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(58, 22)
        Me.Text459.TabIndex = 17156
        Me.Text459.Text = "TextBox1"
        Me.Text459.Visible = False
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(87, -70)
        Me.Text458.Margin = New System.Windows.Forms.Padding(0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(58, 22)
        Me.Text458.TabIndex = 17155
        Me.Text458.Text = "TextBox1"
        Me.Text458.Visible = False
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(79, -78)
        Me.Text457.Margin = New System.Windows.Forms.Padding(0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(58, 22)
        Me.Text457.TabIndex = 17154
        Me.Text457.Text = "TextBox1"
        Me.Text457.Visible = False
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(71, -86)
        Me.Text456.Margin = New System.Windows.Forms.Padding(0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(58, 22)
        Me.Text456.TabIndex = 17153
        Me.Text456.Text = "TextBox1"
        Me.Text456.Visible = False
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(63, -94)
        Me.Text455.Margin = New System.Windows.Forms.Padding(0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(58, 22)
        Me.Text455.TabIndex = 17152
        Me.Text455.Text = "TextBox1"
        Me.Text455.Visible = False
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(55, -102)
        Me.Text454.Margin = New System.Windows.Forms.Padding(0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(58, 22)
        Me.Text454.TabIndex = 17151
        Me.Text454.Text = "TextBox1"
        Me.Text454.Visible = False
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(47, -110)
        Me.Text453.Margin = New System.Windows.Forms.Padding(0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(58, 22)
        Me.Text453.TabIndex = 17150
        Me.Text453.Text = "TextBox1"
        Me.Text453.Visible = False
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(39, -118)
        Me.Text452.Margin = New System.Windows.Forms.Padding(0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(58, 22)
        Me.Text452.TabIndex = 17149
        Me.Text452.Text = "TextBox1"
        Me.Text452.Visible = False
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(31, -126)
        Me.Text451.Margin = New System.Windows.Forms.Padding(0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(58, 22)
        Me.Text451.TabIndex = 17148
        Me.Text451.Text = "TextBox1"
        Me.Text451.Visible = False
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(15, -142)
        Me.Text449.Margin = New System.Windows.Forms.Padding(0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(58, 22)
        Me.Text449.TabIndex = 17146
        Me.Text449.Text = "TextBox1"
        Me.Text449.Visible = False
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(7, -150)
        Me.Text448.Margin = New System.Windows.Forms.Padding(0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(58, 22)
        Me.Text448.TabIndex = 17145
        Me.Text448.Text = "TextBox1"
        Me.Text448.Visible = False
        '
        'Text447
        '
        Me.Text447.Location = New System.Drawing.Point(728, 573)
        Me.Text447.Margin = New System.Windows.Forms.Padding(0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(58, 22)
        Me.Text447.TabIndex = 17144
        Me.Text447.Text = "TextBox1"
        Me.Text447.Visible = False
        '
        'Text446
        '
        Me.Text446.Location = New System.Drawing.Point(720, 565)
        Me.Text446.Margin = New System.Windows.Forms.Padding(0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(58, 22)
        Me.Text446.TabIndex = 17143
        Me.Text446.Text = "TextBox1"
        Me.Text446.Visible = False
        '
        'Text444
        '
        Me.Text444.Location = New System.Drawing.Point(704, 549)
        Me.Text444.Margin = New System.Windows.Forms.Padding(0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(58, 22)
        Me.Text444.TabIndex = 17141
        Me.Text444.Text = "TextBox1"
        Me.Text444.Visible = False
        '
        'Text443
        '
        Me.Text443.Location = New System.Drawing.Point(696, 541)
        Me.Text443.Margin = New System.Windows.Forms.Padding(0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(58, 22)
        Me.Text443.TabIndex = 17140
        Me.Text443.Text = "TextBox1"
        Me.Text443.Visible = False
        '
        'Text442
        '
        Me.Text442.Location = New System.Drawing.Point(688, 533)
        Me.Text442.Margin = New System.Windows.Forms.Padding(0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(58, 22)
        Me.Text442.TabIndex = 17139
        Me.Text442.Text = "TextBox1"
        Me.Text442.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(369, 213)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(56, 22)
        Me.Text12.TabIndex = 16896
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(361, 205)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(56, 22)
        Me.Text11.TabIndex = 16895
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'OptItem5
        '
        Me.OptItem5.AutoSize = True
        Me.OptItem5.Location = New System.Drawing.Point(8, 34)
        Me.OptItem5.Margin = New System.Windows.Forms.Padding(0)
        Me.OptItem5.Name = "OptItem5"
        Me.OptItem5.Size = New System.Drawing.Size(89, 16)
        Me.OptItem5.TabIndex = 5
        Me.OptItem5.TabStop = True
        Me.OptItem5.Text = "RadioButton1"
        Me.OptItem5.UseVisualStyleBackColor = True
        Me.OptItem5.Visible = False
        '
        'Text445
        '
        Me.Text445.Location = New System.Drawing.Point(712, 557)
        Me.Text445.Margin = New System.Windows.Forms.Padding(0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(58, 22)
        Me.Text445.TabIndex = 17142
        Me.Text445.Text = "TextBox1"
        Me.Text445.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(472, 23)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(56, 22)
        Me.Text10.TabIndex = 16894
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'DGd9
        '
        Me.DGd9.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd9.Location = New System.Drawing.Point(69, 300)
        Me.DGd9.Name = "DGd9"
        Me.DGd9.RowTemplate.Height = 24
        Me.DGd9.Size = New System.Drawing.Size(45, 47)
        Me.DGd9.TabIndex = 16893
        '
        'DGd1
        '
        Me.DGd1.AllowUserToAddRows = False
        Me.DGd1.AllowUserToDeleteRows = False
        Me.DGd1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd1.Location = New System.Drawing.Point(16, 297)
        Me.DGd1.Margin = New System.Windows.Forms.Padding(0)
        Me.DGd1.Name = "DGd1"
        Me.DGd1.ReadOnly = True
        Me.DGd1.RowTemplate.Height = 24
        Me.DGd1.Size = New System.Drawing.Size(50, 50)
        Me.DGd1.TabIndex = 16892
        Me.DGd1.Visible = False
        '
        'FrameStdPk
        '
        Me.FrameStdPk.Controls.Add(Me.OptNoStd)
        Me.FrameStdPk.Controls.Add(Me.OptStdPk)
        Me.FrameStdPk.Location = New System.Drawing.Point(342, 408)
        Me.FrameStdPk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Name = "FrameStdPk"
        Me.FrameStdPk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStdPk.Size = New System.Drawing.Size(109, 45)
        Me.FrameStdPk.TabIndex = 17719
        Me.FrameStdPk.TabStop = False
        Me.FrameStdPk.Text = "FrameStkPk"
        Me.FrameStdPk.Visible = False
        '
        'FrameDelivery
        '
        Me.FrameDelivery.Controls.Add(Me.OptWhouse)
        Me.FrameDelivery.Controls.Add(Me.OptFcty)
        Me.FrameDelivery.Location = New System.Drawing.Point(343, 353)
        Me.FrameDelivery.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Name = "FrameDelivery"
        Me.FrameDelivery.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Size = New System.Drawing.Size(100, 45)
        Me.FrameDelivery.TabIndex = 17718
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        '
        'CmdItemType
        '
        Me.CmdItemType.Location = New System.Drawing.Point(179, 266)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 17717
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        '
        'CmdMea1
        '
        Me.CmdMea1.Location = New System.Drawing.Point(511, 354)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 17716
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
        Me.FrameItemType.Location = New System.Drawing.Point(223, 293)
        Me.FrameItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Name = "FrameItemType"
        Me.FrameItemType.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameItemType.Size = New System.Drawing.Size(100, 50)
        Me.FrameItemType.TabIndex = 17714
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        '
        'CmdMea0
        '
        Me.CmdMea0.Location = New System.Drawing.Point(172, 238)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 17715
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
        Me.FramDept.Location = New System.Drawing.Point(222, 350)
        Me.FramDept.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDept.Name = "FramDept"
        Me.FramDept.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDept.Size = New System.Drawing.Size(107, 66)
        Me.FramDept.TabIndex = 17713
        Me.FramDept.TabStop = False
        Me.FramDept.Text = "FramDept"
        Me.FramDept.Visible = False
        '
        'Cmd25
        '
        Me.Cmd25.Location = New System.Drawing.Point(396, 238)
        Me.Cmd25.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd25.Name = "Cmd25"
        Me.Cmd25.Size = New System.Drawing.Size(51, 20)
        Me.Cmd25.TabIndex = 17712
        Me.Cmd25.Text = "Button1"
        Me.Cmd25.UseVisualStyleBackColor = True
        Me.Cmd25.Visible = False
        '
        'Cmd24
        '
        Me.Cmd24.Location = New System.Drawing.Point(388, 230)
        Me.Cmd24.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd24.Name = "Cmd24"
        Me.Cmd24.Size = New System.Drawing.Size(51, 20)
        Me.Cmd24.TabIndex = 17711
        Me.Cmd24.Text = "Button1"
        Me.Cmd24.UseVisualStyleBackColor = True
        Me.Cmd24.Visible = False
        '
        'FramPage
        '
        Me.FramPage.Controls.Add(Me.OptPage2)
        Me.FramPage.Controls.Add(Me.OptPage1)
        Me.FramPage.Controls.Add(Me.OptPage0)
        Me.FramPage.Location = New System.Drawing.Point(549, 125)
        Me.FramPage.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPage.Name = "FramPage"
        Me.FramPage.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPage.Size = New System.Drawing.Size(92, 45)
        Me.FramPage.TabIndex = 17696
        Me.FramPage.TabStop = False
        Me.FramPage.Text = "FramPage"
        Me.FramPage.Visible = False
        '
        'FramOmk
        '
        Me.FramOmk.Controls.Add(Me.OptOmk2)
        Me.FramOmk.Controls.Add(Me.OptOmk1)
        Me.FramOmk.Location = New System.Drawing.Point(549, 79)
        Me.FramOmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Name = "FramOmk"
        Me.FramOmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FramOmk.Size = New System.Drawing.Size(86, 46)
        Me.FramOmk.TabIndex = 17695
        Me.FramOmk.TabStop = False
        Me.FramOmk.Text = "FramOmk"
        Me.FramOmk.Visible = False
        '
        'FramSign
        '
        Me.FramSign.Controls.Add(Me.OptSign1)
        Me.FramSign.Controls.Add(Me.OptSign0)
        Me.FramSign.Location = New System.Drawing.Point(552, 233)
        Me.FramSign.Margin = New System.Windows.Forms.Padding(0)
        Me.FramSign.Name = "FramSign"
        Me.FramSign.Padding = New System.Windows.Forms.Padding(0)
        Me.FramSign.Size = New System.Drawing.Size(97, 44)
        Me.FramSign.TabIndex = 17702
        Me.FramSign.TabStop = False
        Me.FramSign.Text = "FramSign"
        Me.FramSign.Visible = False
        '
        'FramPrtKind
        '
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind2)
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind1)
        Me.FramPrtKind.Controls.Add(Me.OptPrtKind0)
        Me.FramPrtKind.Location = New System.Drawing.Point(659, 181)
        Me.FramPrtKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPrtKind.Name = "FramPrtKind"
        Me.FramPrtKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPrtKind.Size = New System.Drawing.Size(95, 44)
        Me.FramPrtKind.TabIndex = 17701
        Me.FramPrtKind.TabStop = False
        Me.FramPrtKind.Text = "FramPrtKind"
        Me.FramPrtKind.Visible = False
        '
        'FramWord
        '
        Me.FramWord.Controls.Add(Me.OptWord5)
        Me.FramWord.Controls.Add(Me.OptWord4)
        Me.FramWord.Controls.Add(Me.OptWord3)
        Me.FramWord.Controls.Add(Me.OptWord2)
        Me.FramWord.Controls.Add(Me.OptWord1)
        Me.FramWord.Controls.Add(Me.OptWord0)
        Me.FramWord.Location = New System.Drawing.Point(550, 175)
        Me.FramWord.Margin = New System.Windows.Forms.Padding(0)
        Me.FramWord.Name = "FramWord"
        Me.FramWord.Padding = New System.Windows.Forms.Padding(0)
        Me.FramWord.Size = New System.Drawing.Size(100, 49)
        Me.FramWord.TabIndex = 17700
        Me.FramWord.TabStop = False
        Me.FramWord.Text = "FramWord"
        Me.FramWord.Visible = False
        '
        'FramPaper
        '
        Me.FramPaper.Controls.Add(Me.OptPaper1)
        Me.FramPaper.Controls.Add(Me.OptPaper0)
        Me.FramPaper.Location = New System.Drawing.Point(647, 137)
        Me.FramPaper.Margin = New System.Windows.Forms.Padding(0)
        Me.FramPaper.Name = "FramPaper"
        Me.FramPaper.Padding = New System.Windows.Forms.Padding(0)
        Me.FramPaper.Size = New System.Drawing.Size(99, 41)
        Me.FramPaper.TabIndex = 17699
        Me.FramPaper.TabStop = False
        Me.FramPaper.Text = "FramPaper"
        Me.FramPaper.Visible = False
        '
        'FramDocKind
        '
        Me.FramDocKind.Controls.Add(Me.OptDocKind20)
        Me.FramDocKind.Controls.Add(Me.OptDocKind19)
        Me.FramDocKind.Controls.Add(Me.OptDocKind18)
        Me.FramDocKind.Controls.Add(Me.OptDocKind17)
        Me.FramDocKind.Controls.Add(Me.OptDocKind16)
        Me.FramDocKind.Controls.Add(Me.OptDocKind15)
        Me.FramDocKind.Controls.Add(Me.OptDocKind14)
        Me.FramDocKind.Controls.Add(Me.OptDocKind13)
        Me.FramDocKind.Controls.Add(Me.OptDocKind12)
        Me.FramDocKind.Controls.Add(Me.OptDocKind11)
        Me.FramDocKind.Controls.Add(Me.OptDocKind10)
        Me.FramDocKind.Controls.Add(Me.OptDocKind9)
        Me.FramDocKind.Controls.Add(Me.OptDocKind8)
        Me.FramDocKind.Controls.Add(Me.OptDocKind7)
        Me.FramDocKind.Controls.Add(Me.OptDocKind6)
        Me.FramDocKind.Controls.Add(Me.OptDocKind5)
        Me.FramDocKind.Controls.Add(Me.OptDocKind4)
        Me.FramDocKind.Controls.Add(Me.OptDocKind3)
        Me.FramDocKind.Controls.Add(Me.OptDocKind2)
        Me.FramDocKind.Controls.Add(Me.OptDocKind1)
        Me.FramDocKind.Controls.Add(Me.OptDocKind0)
        Me.FramDocKind.Location = New System.Drawing.Point(17, 111)
        Me.FramDocKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDocKind.Name = "FramDocKind"
        Me.FramDocKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDocKind.Size = New System.Drawing.Size(147, 83)
        Me.FramDocKind.TabIndex = 17698
        Me.FramDocKind.TabStop = False
        Me.FramDocKind.Text = "FramDocKind"
        Me.FramDocKind.Visible = False
        '
        'CmdReturn
        '
        Me.CmdReturn.Location = New System.Drawing.Point(100, 276)
        Me.CmdReturn.Name = "CmdReturn"
        Me.CmdReturn.Size = New System.Drawing.Size(76, 23)
        Me.CmdReturn.TabIndex = 17694
        Me.CmdReturn.Text = "CmdReturn"
        Me.CmdReturn.UseVisualStyleBackColor = True
        Me.CmdReturn.Visible = False
        '
        'FrameStk
        '
        Me.FrameStk.Controls.Add(Me.OptStk2)
        Me.FrameStk.Controls.Add(Me.OptStk1)
        Me.FrameStk.Location = New System.Drawing.Point(656, 237)
        Me.FrameStk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameStk.Name = "FrameStk"
        Me.FrameStk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameStk.Size = New System.Drawing.Size(96, 39)
        Me.FrameStk.TabIndex = 17703
        Me.FrameStk.TabStop = False
        Me.FrameStk.Text = "FrameStk"
        Me.FrameStk.Visible = False
        '
        'FrameAcnt
        '
        Me.FrameAcnt.Controls.Add(Me.OptAcnt2)
        Me.FrameAcnt.Controls.Add(Me.OptAcnt1)
        Me.FrameAcnt.Location = New System.Drawing.Point(649, 85)
        Me.FrameAcnt.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Name = "FrameAcnt"
        Me.FrameAcnt.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameAcnt.Size = New System.Drawing.Size(93, 45)
        Me.FrameAcnt.TabIndex = 17697
        Me.FrameAcnt.TabStop = False
        Me.FrameAcnt.Text = "FrameAcnt"
        Me.FrameAcnt.Visible = False
        '
        'CmdDocKind
        '
        Me.CmdDocKind.Location = New System.Drawing.Point(97, 245)
        Me.CmdDocKind.Name = "CmdDocKind"
        Me.CmdDocKind.Size = New System.Drawing.Size(72, 23)
        Me.CmdDocKind.TabIndex = 17693
        Me.CmdDocKind.Text = "CmdDocKind"
        Me.CmdDocKind.UseVisualStyleBackColor = True
        Me.CmdDocKind.Visible = False
        '
        'CmdDo
        '
        Me.CmdDo.Location = New System.Drawing.Point(99, 214)
        Me.CmdDo.Name = "CmdDo"
        Me.CmdDo.Size = New System.Drawing.Size(64, 21)
        Me.CmdDo.TabIndex = 17692
        Me.CmdDo.Text = "CmdDo"
        Me.CmdDo.UseVisualStyleBackColor = True
        Me.CmdDo.Visible = False
        '
        'LabelPirc
        '
        Me.LabelPirc.AutoSize = True
        Me.LabelPirc.Location = New System.Drawing.Point(12, 278)
        Me.LabelPirc.Name = "LabelPirc"
        Me.LabelPirc.Size = New System.Drawing.Size(49, 12)
        Me.LabelPirc.TabIndex = 17691
        Me.LabelPirc.Text = "LabelPirc"
        Me.LabelPirc.Visible = False
        '
        'CmdPrtSend
        '
        Me.CmdPrtSend.Location = New System.Drawing.Point(11, 243)
        Me.CmdPrtSend.Name = "CmdPrtSend"
        Me.CmdPrtSend.Size = New System.Drawing.Size(80, 20)
        Me.CmdPrtSend.TabIndex = 17690
        Me.CmdPrtSend.Text = "CmdPrtSend"
        Me.CmdPrtSend.UseVisualStyleBackColor = True
        Me.CmdPrtSend.Visible = False
        '
        'CmdPrtMore
        '
        Me.CmdPrtMore.Location = New System.Drawing.Point(10, 209)
        Me.CmdPrtMore.Name = "CmdPrtMore"
        Me.CmdPrtMore.Size = New System.Drawing.Size(81, 24)
        Me.CmdPrtMore.TabIndex = 17689
        Me.CmdPrtMore.Text = "CmdPrtMore"
        Me.CmdPrtMore.UseVisualStyleBackColor = True
        Me.CmdPrtMore.Visible = False
        '
        'Label229
        '
        Me.Label229.AutoSize = True
        Me.Label229.Location = New System.Drawing.Point(7, -150)
        Me.Label229.Margin = New System.Windows.Forms.Padding(0)
        Me.Label229.Name = "Label229"
        Me.Label229.Size = New System.Drawing.Size(37, 12)
        Me.Label229.TabIndex = 17688
        Me.Label229.Text = "Label1"
        Me.Label229.Visible = False
        '
        'Label228
        '
        Me.Label228.AutoSize = True
        Me.Label228.Location = New System.Drawing.Point(7, -150)
        Me.Label228.Margin = New System.Windows.Forms.Padding(0)
        Me.Label228.Name = "Label228"
        Me.Label228.Size = New System.Drawing.Size(37, 12)
        Me.Label228.TabIndex = 17687
        Me.Label228.Text = "Label1"
        Me.Label228.Visible = False
        '
        'Label227
        '
        Me.Label227.AutoSize = True
        Me.Label227.Location = New System.Drawing.Point(7, -150)
        Me.Label227.Margin = New System.Windows.Forms.Padding(0)
        Me.Label227.Name = "Label227"
        Me.Label227.Size = New System.Drawing.Size(37, 12)
        Me.Label227.TabIndex = 17686
        Me.Label227.Text = "Label1"
        Me.Label227.Visible = False
        '
        'Label226
        '
        Me.Label226.AutoSize = True
        Me.Label226.Location = New System.Drawing.Point(7, -150)
        Me.Label226.Margin = New System.Windows.Forms.Padding(0)
        Me.Label226.Name = "Label226"
        Me.Label226.Size = New System.Drawing.Size(37, 12)
        Me.Label226.TabIndex = 17685
        Me.Label226.Text = "Label1"
        Me.Label226.Visible = False
        '
        'Label225
        '
        Me.Label225.AutoSize = True
        Me.Label225.Location = New System.Drawing.Point(7, -150)
        Me.Label225.Margin = New System.Windows.Forms.Padding(0)
        Me.Label225.Name = "Label225"
        Me.Label225.Size = New System.Drawing.Size(37, 12)
        Me.Label225.TabIndex = 17684
        Me.Label225.Text = "Label1"
        Me.Label225.Visible = False
        '
        'Label224
        '
        Me.Label224.AutoSize = True
        Me.Label224.Location = New System.Drawing.Point(7, -150)
        Me.Label224.Margin = New System.Windows.Forms.Padding(0)
        Me.Label224.Name = "Label224"
        Me.Label224.Size = New System.Drawing.Size(37, 12)
        Me.Label224.TabIndex = 17683
        Me.Label224.Text = "Label1"
        Me.Label224.Visible = False
        '
        'Label223
        '
        Me.Label223.AutoSize = True
        Me.Label223.Location = New System.Drawing.Point(7, -150)
        Me.Label223.Margin = New System.Windows.Forms.Padding(0)
        Me.Label223.Name = "Label223"
        Me.Label223.Size = New System.Drawing.Size(37, 12)
        Me.Label223.TabIndex = 17682
        Me.Label223.Text = "Label1"
        Me.Label223.Visible = False
        '
        'Label222
        '
        Me.Label222.AutoSize = True
        Me.Label222.Location = New System.Drawing.Point(7, -150)
        Me.Label222.Margin = New System.Windows.Forms.Padding(0)
        Me.Label222.Name = "Label222"
        Me.Label222.Size = New System.Drawing.Size(37, 12)
        Me.Label222.TabIndex = 17681
        Me.Label222.Text = "Label1"
        Me.Label222.Visible = False
        '
        'Label220
        '
        Me.Label220.AutoSize = True
        Me.Label220.Location = New System.Drawing.Point(7, -150)
        Me.Label220.Margin = New System.Windows.Forms.Padding(0)
        Me.Label220.Name = "Label220"
        Me.Label220.Size = New System.Drawing.Size(37, 12)
        Me.Label220.TabIndex = 17679
        Me.Label220.Text = "Label1"
        Me.Label220.Visible = False
        '
        'Label449
        '
        Me.Label449.AutoSize = True
        Me.Label449.Location = New System.Drawing.Point(7, -150)
        Me.Label449.Margin = New System.Windows.Forms.Padding(0)
        Me.Label449.Name = "Label449"
        Me.Label449.Size = New System.Drawing.Size(37, 12)
        Me.Label449.TabIndex = 17678
        Me.Label449.Text = "Label1"
        Me.Label449.Visible = False
        '
        'Label447
        '
        Me.Label447.AutoSize = True
        Me.Label447.Location = New System.Drawing.Point(7, -150)
        Me.Label447.Margin = New System.Windows.Forms.Padding(0)
        Me.Label447.Name = "Label447"
        Me.Label447.Size = New System.Drawing.Size(37, 12)
        Me.Label447.TabIndex = 17676
        Me.Label447.Text = "Label1"
        Me.Label447.Visible = False
        '
        'Label446
        '
        Me.Label446.AutoSize = True
        Me.Label446.Location = New System.Drawing.Point(7, -150)
        Me.Label446.Margin = New System.Windows.Forms.Padding(0)
        Me.Label446.Name = "Label446"
        Me.Label446.Size = New System.Drawing.Size(37, 12)
        Me.Label446.TabIndex = 17675
        Me.Label446.Text = "Label1"
        Me.Label446.Visible = False
        '
        'Label445
        '
        Me.Label445.AutoSize = True
        Me.Label445.Location = New System.Drawing.Point(7, -150)
        Me.Label445.Margin = New System.Windows.Forms.Padding(0)
        Me.Label445.Name = "Label445"
        Me.Label445.Size = New System.Drawing.Size(37, 12)
        Me.Label445.TabIndex = 17674
        Me.Label445.Text = "Label1"
        Me.Label445.Visible = False
        '
        'Label444
        '
        Me.Label444.AutoSize = True
        Me.Label444.Location = New System.Drawing.Point(7, -150)
        Me.Label444.Margin = New System.Windows.Forms.Padding(0)
        Me.Label444.Name = "Label444"
        Me.Label444.Size = New System.Drawing.Size(37, 12)
        Me.Label444.TabIndex = 17673
        Me.Label444.Text = "Label1"
        Me.Label444.Visible = False
        '
        'Label443
        '
        Me.Label443.AutoSize = True
        Me.Label443.Location = New System.Drawing.Point(7, -150)
        Me.Label443.Margin = New System.Windows.Forms.Padding(0)
        Me.Label443.Name = "Label443"
        Me.Label443.Size = New System.Drawing.Size(37, 12)
        Me.Label443.TabIndex = 17672
        Me.Label443.Text = "Label1"
        Me.Label443.Visible = False
        '
        'Label442
        '
        Me.Label442.AutoSize = True
        Me.Label442.Location = New System.Drawing.Point(7, -150)
        Me.Label442.Margin = New System.Windows.Forms.Padding(0)
        Me.Label442.Name = "Label442"
        Me.Label442.Size = New System.Drawing.Size(37, 12)
        Me.Label442.TabIndex = 17671
        Me.Label442.Text = "Label1"
        Me.Label442.Visible = False
        '
        'Label441
        '
        Me.Label441.AutoSize = True
        Me.Label441.Location = New System.Drawing.Point(7, -150)
        Me.Label441.Margin = New System.Windows.Forms.Padding(0)
        Me.Label441.Name = "Label441"
        Me.Label441.Size = New System.Drawing.Size(37, 12)
        Me.Label441.TabIndex = 17670
        Me.Label441.Text = "Label1"
        Me.Label441.Visible = False
        '
        'Label440
        '
        Me.Label440.AutoSize = True
        Me.Label440.Location = New System.Drawing.Point(7, -150)
        Me.Label440.Margin = New System.Windows.Forms.Padding(0)
        Me.Label440.Name = "Label440"
        Me.Label440.Size = New System.Drawing.Size(37, 12)
        Me.Label440.TabIndex = 17669
        Me.Label440.Text = "Label1"
        Me.Label440.Visible = False
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(7, -150)
        Me.Label221.Margin = New System.Windows.Forms.Padding(0)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(37, 12)
        Me.Label221.TabIndex = 17680
        Me.Label221.Text = "Label1"
        Me.Label221.Visible = False
        '
        'Label448
        '
        Me.Label448.AutoSize = True
        Me.Label448.Location = New System.Drawing.Point(7, -150)
        Me.Label448.Margin = New System.Windows.Forms.Padding(0)
        Me.Label448.Name = "Label448"
        Me.Label448.Size = New System.Drawing.Size(37, 12)
        Me.Label448.TabIndex = 17677
        Me.Label448.Text = "Label1"
        Me.Label448.Visible = False
        '
        'FramBnd
        '
        Me.FramBnd.Controls.Add(Me.OptBnd2)
        Me.FramBnd.Controls.Add(Me.OptBnd1)
        Me.FramBnd.Location = New System.Drawing.Point(620, -148)
        Me.FramBnd.Margin = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Name = "FramBnd"
        Me.FramBnd.Padding = New System.Windows.Forms.Padding(0)
        Me.FramBnd.Size = New System.Drawing.Size(103, 61)
        Me.FramBnd.TabIndex = 17668
        Me.FramBnd.TabStop = False
        Me.FramBnd.Text = "FramBnd"
        Me.FramBnd.Visible = False
        '
        'LblNbr5
        '
        Me.LblNbr5.AutoSize = True
        Me.LblNbr5.Location = New System.Drawing.Point(7, -150)
        Me.LblNbr5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr5.Name = "LblNbr5"
        Me.LblNbr5.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr5.TabIndex = 17667
        Me.LblNbr5.Text = "Label1"
        Me.LblNbr5.Visible = False
        '
        'LblNbr4
        '
        Me.LblNbr4.AutoSize = True
        Me.LblNbr4.Location = New System.Drawing.Point(7, -150)
        Me.LblNbr4.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr4.Name = "LblNbr4"
        Me.LblNbr4.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr4.TabIndex = 17666
        Me.LblNbr4.Text = "Label1"
        Me.LblNbr4.Visible = False
        '
        'LblNbr3
        '
        Me.LblNbr3.AutoSize = True
        Me.LblNbr3.Location = New System.Drawing.Point(7, -150)
        Me.LblNbr3.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr3.Name = "LblNbr3"
        Me.LblNbr3.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr3.TabIndex = 17665
        Me.LblNbr3.Text = "Label1"
        Me.LblNbr3.Visible = False
        '
        'LblNbr2
        '
        Me.LblNbr2.AutoSize = True
        Me.LblNbr2.Location = New System.Drawing.Point(7, -150)
        Me.LblNbr2.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr2.Name = "LblNbr2"
        Me.LblNbr2.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr2.TabIndex = 17664
        Me.LblNbr2.Text = "Label1"
        Me.LblNbr2.Visible = False
        '
        'LblNbr1
        '
        Me.LblNbr1.AutoSize = True
        Me.LblNbr1.Location = New System.Drawing.Point(7, -150)
        Me.LblNbr1.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr1.Name = "LblNbr1"
        Me.LblNbr1.Size = New System.Drawing.Size(37, 12)
        Me.LblNbr1.TabIndex = 17663
        Me.LblNbr1.Text = "Label1"
        Me.LblNbr1.Visible = False
        '
        'LblNbr0
        '
        Me.LblNbr0.AutoSize = True
        Me.LblNbr0.Location = New System.Drawing.Point(248, -113)
        Me.LblNbr0.Margin = New System.Windows.Forms.Padding(0)
        Me.LblNbr0.Name = "LblNbr0"
        Me.LblNbr0.Size = New System.Drawing.Size(45, 12)
        Me.LblNbr0.TabIndex = 17662
        Me.LblNbr0.Text = "LblNbr0"
        Me.LblNbr0.Visible = False
        '
        'LblExp20
        '
        Me.LblExp20.AutoSize = True
        Me.LblExp20.Location = New System.Drawing.Point(7, -150)
        Me.LblExp20.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp20.Name = "LblExp20"
        Me.LblExp20.Size = New System.Drawing.Size(37, 12)
        Me.LblExp20.TabIndex = 17661
        Me.LblExp20.Text = "Label1"
        Me.LblExp20.Visible = False
        '
        'LblExp19
        '
        Me.LblExp19.AutoSize = True
        Me.LblExp19.Location = New System.Drawing.Point(7, -150)
        Me.LblExp19.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp19.Name = "LblExp19"
        Me.LblExp19.Size = New System.Drawing.Size(37, 12)
        Me.LblExp19.TabIndex = 17660
        Me.LblExp19.Text = "Label1"
        Me.LblExp19.Visible = False
        '
        'LblExp18
        '
        Me.LblExp18.AutoSize = True
        Me.LblExp18.Location = New System.Drawing.Point(7, -150)
        Me.LblExp18.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp18.Name = "LblExp18"
        Me.LblExp18.Size = New System.Drawing.Size(37, 12)
        Me.LblExp18.TabIndex = 17659
        Me.LblExp18.Text = "Label1"
        Me.LblExp18.Visible = False
        '
        'LblExp17
        '
        Me.LblExp17.AutoSize = True
        Me.LblExp17.Location = New System.Drawing.Point(7, -150)
        Me.LblExp17.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp17.Name = "LblExp17"
        Me.LblExp17.Size = New System.Drawing.Size(37, 12)
        Me.LblExp17.TabIndex = 17658
        Me.LblExp17.Text = "Label1"
        Me.LblExp17.Visible = False
        '
        'LblExp16
        '
        Me.LblExp16.AutoSize = True
        Me.LblExp16.Location = New System.Drawing.Point(7, -150)
        Me.LblExp16.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp16.Name = "LblExp16"
        Me.LblExp16.Size = New System.Drawing.Size(37, 12)
        Me.LblExp16.TabIndex = 17657
        Me.LblExp16.Text = "Label1"
        Me.LblExp16.Visible = False
        '
        'LblExp15
        '
        Me.LblExp15.AutoSize = True
        Me.LblExp15.Location = New System.Drawing.Point(7, -150)
        Me.LblExp15.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp15.Name = "LblExp15"
        Me.LblExp15.Size = New System.Drawing.Size(37, 12)
        Me.LblExp15.TabIndex = 17656
        Me.LblExp15.Text = "Label1"
        Me.LblExp15.Visible = False
        '
        'LblExp14
        '
        Me.LblExp14.AutoSize = True
        Me.LblExp14.Location = New System.Drawing.Point(7, -150)
        Me.LblExp14.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp14.Name = "LblExp14"
        Me.LblExp14.Size = New System.Drawing.Size(37, 12)
    End Sub

End Class
