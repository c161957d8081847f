Partial Class ExpPkinvPB
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt0.TabIndex = 16175
        Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
        Me.CmdOdQtSt0.UseVisualStyleBackColor = True
        Me.CmdOdQtSt0.Visible = False
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(445, 162)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
        Me.CmdItmCsRec.TabIndex = 16174
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'CmdHiLowRtn
        '
        Me.CmdHiLowRtn.Location = New System.Drawing.Point(441, 137)
        Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
        Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
        Me.CmdHiLowRtn.TabIndex = 16173
        Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
        Me.CmdHiLowRtn.UseVisualStyleBackColor = True
        Me.CmdHiLowRtn.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(441, 113)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
        Me.CmdEnd.TabIndex = 16172
        Me.CmdEnd.Text = "CmdEnd"
        Me.CmdEnd.UseVisualStyleBackColor = True
        Me.CmdEnd.Visible = False
        '
        'ChkToDes
        '
        Me.ChkToDes.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDes.AutoSize = True
        Me.ChkToDes.Location = New System.Drawing.Point(437, 16)
        Me.ChkToDes.Name = "ChkToDes"
        Me.ChkToDes.Size = New System.Drawing.Size(65, 22)
        Me.ChkToDes.TabIndex = 16171
        Me.ChkToDes.Text = "ChkToDes"
        Me.ChkToDes.UseVisualStyleBackColor = True
        Me.ChkToDes.Visible = False
        '
        'ChkToDbs
        '
        Me.ChkToDbs.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDbs.AutoSize = True
        Me.ChkToDbs.Location = New System.Drawing.Point(440, -11)
        Me.ChkToDbs.Name = "ChkToDbs"
        Me.ChkToDbs.Size = New System.Drawing.Size(66, 22)
        Me.ChkToDbs.TabIndex = 16170
        Me.ChkToDbs.Text = "ChkToDbs"
        Me.ChkToDbs.UseVisualStyleBackColor = True
        Me.ChkToDbs.Visible = False
        '
        'Text85
        '
        Me.Text85.Location = New System.Drawing.Point(59, -25)
        Me.Text85.Margin = New System.Windows.Forms.Padding(0)
        Me.Text85.Name = "Text85"
        Me.Text85.Size = New System.Drawing.Size(58, 22)
        Me.Text85.TabIndex = 16169
        Me.Text85.Text = "TextBox1"
        Me.Text85.Visible = False
        '
        'Text84
        '
        Me.Text84.Location = New System.Drawing.Point(59, -25)
        Me.Text84.Margin = New System.Windows.Forms.Padding(0)
        Me.Text84.Name = "Text84"
        Me.Text84.Size = New System.Drawing.Size(58, 22)
        Me.Text84.TabIndex = 16168
        Me.Text84.Text = "TextBox4"
        Me.Text84.Visible = False
        '
        'Text83
        '
        Me.Text83.Location = New System.Drawing.Point(59, -25)
        Me.Text83.Margin = New System.Windows.Forms.Padding(0)
        Me.Text83.Name = "Text83"
        Me.Text83.Size = New System.Drawing.Size(58, 22)
        Me.Text83.TabIndex = 16167
        Me.Text83.Text = "Text83"
        Me.Text83.Visible = False
        '
        'Text82
        '
        Me.Text82.Location = New System.Drawing.Point(59, -25)
        Me.Text82.Margin = New System.Windows.Forms.Padding(0)
        Me.Text82.Name = "Text82"
        Me.Text82.Size = New System.Drawing.Size(58, 22)
        Me.Text82.TabIndex = 16166
        Me.Text82.Text = "Text82"
        Me.Text82.Visible = False
        '
        'Text81
        '
        Me.Text81.Location = New System.Drawing.Point(59, -25)
        Me.Text81.Margin = New System.Windows.Forms.Padding(0)
        Me.Text81.Name = "Text81"
        Me.Text81.Size = New System.Drawing.Size(58, 22)
        Me.Text81.TabIndex = 16165
        Me.Text81.Text = "Text81"
        Me.Text81.Visible = False
        '
        'Text80
        '
        Me.Text80.Location = New System.Drawing.Point(525, 300)
        Me.Text80.Margin = New System.Windows.Forms.Padding(0)
        Me.Text80.Name = "Text80"
        Me.Text80.Size = New System.Drawing.Size(58, 22)
        Me.Text80.TabIndex = 16164
        Me.Text80.Text = "Text80"
        Me.Text80.Visible = False
        '
        'Text720
        '
        Me.Text720.Location = New System.Drawing.Point(59, -25)
        Me.Text720.Margin = New System.Windows.Forms.Padding(0)
        Me.Text720.Name = "Text720"
        Me.Text720.Size = New System.Drawing.Size(58, 22)
        Me.Text720.TabIndex = 16163
        Me.Text720.Text = "TextBox1"
        Me.Text720.Visible = False
        '
        'Text719
        '
        Me.Text719.Location = New System.Drawing.Point(59, -25)
        Me.Text719.Margin = New System.Windows.Forms.Padding(0)
        Me.Text719.Name = "Text719"
        Me.Text719.Size = New System.Drawing.Size(58, 22)
        Me.Text719.TabIndex = 16162
        Me.Text719.Text = "TextBox1"
        Me.Text719.Visible = False
        '
        'Text718
        '
        Me.Text718.Location = New System.Drawing.Point(59, -25)
        Me.Text718.Margin = New System.Windows.Forms.Padding(0)
        Me.Text718.Name = "Text718"
        Me.Text718.Size = New System.Drawing.Size(58, 22)
        Me.Text718.TabIndex = 16161
        Me.Text718.Text = "TextBox1"
        Me.Text718.Visible = False
        '
        'Text717
        '
        Me.Text717.Location = New System.Drawing.Point(59, -25)
        Me.Text717.Margin = New System.Windows.Forms.Padding(0)
        Me.Text717.Name = "Text717"
        Me.Text717.Size = New System.Drawing.Size(58, 22)
        Me.Text717.TabIndex = 16160
        Me.Text717.Text = "TextBox1"
        Me.Text717.Visible = False
        '
        'Text716
        '
        Me.Text716.Location = New System.Drawing.Point(59, -25)
        Me.Text716.Margin = New System.Windows.Forms.Padding(0)
        Me.Text716.Name = "Text716"
        Me.Text716.Size = New System.Drawing.Size(58, 22)
        Me.Text716.TabIndex = 16159
        Me.Text716.Text = "TextBox1"
        Me.Text716.Visible = False
        '
        'Text715
        '
        Me.Text715.Location = New System.Drawing.Point(59, -25)
        Me.Text715.Margin = New System.Windows.Forms.Padding(0)
        Me.Text715.Name = "Text715"
        Me.Text715.Size = New System.Drawing.Size(58, 22)
        Me.Text715.TabIndex = 16158
        Me.Text715.Text = "TextBox1"
        Me.Text715.Visible = False
        '
        'Text714
        '
        Me.Text714.Location = New System.Drawing.Point(59, -25)
        Me.Text714.Margin = New System.Windows.Forms.Padding(0)
        Me.Text714.Name = "Text714"
        Me.Text714.Size = New System.Drawing.Size(58, 22)
        Me.Text714.TabIndex = 16157
        Me.Text714.Text = "TextBox1"
        Me.Text714.Visible = False
        '
        'Text79
        '
        Me.Text79.Location = New System.Drawing.Point(59, -25)
        Me.Text79.Margin = New System.Windows.Forms.Padding(0)
        Me.Text79.Name = "Text79"
        Me.Text79.Size = New System.Drawing.Size(58, 22)
        Me.Text79.TabIndex = 16152
        Me.Text79.Text = "TextBox1"
        Me.Text79.Visible = False
        '
        'Text78
        '
        Me.Text78.Location = New System.Drawing.Point(59, -25)
        Me.Text78.Margin = New System.Windows.Forms.Padding(0)
        Me.Text78.Name = "Text78"
        Me.Text78.Size = New System.Drawing.Size(58, 22)
        Me.Text78.TabIndex = 16151
        Me.Text78.Text = "TextBox1"
        Me.Text78.Visible = False
        '
        'Text77
        '
        Me.Text77.Location = New System.Drawing.Point(59, -25)
        Me.Text77.Margin = New System.Windows.Forms.Padding(0)
        Me.Text77.Name = "Text77"
        Me.Text77.Size = New System.Drawing.Size(58, 22)
        Me.Text77.TabIndex = 16150
        Me.Text77.Text = "TextBox1"
        Me.Text77.Visible = False
        '
        'Text76
        '
        Me.Text76.Location = New System.Drawing.Point(59, -25)
        Me.Text76.Margin = New System.Windows.Forms.Padding(0)
        Me.Text76.Name = "Text76"
        Me.Text76.Size = New System.Drawing.Size(58, 22)
        Me.Text76.TabIndex = 16149
        Me.Text76.Text = "TextBox1"
        Me.Text76.Visible = False
        '
        'Text75
        '
        Me.Text75.Location = New System.Drawing.Point(59, -25)
        Me.Text75.Margin = New System.Windows.Forms.Padding(0)
        Me.Text75.Name = "Text75"
        Me.Text75.Size = New System.Drawing.Size(58, 22)
        Me.Text75.TabIndex = 16148
        Me.Text75.Text = "TextBox1"
        Me.Text75.Visible = False
        '
        'Text74
        '
        Me.Text74.Location = New System.Drawing.Point(59, -25)
        Me.Text74.Margin = New System.Windows.Forms.Padding(0)
        Me.Text74.Name = "Text74"
        Me.Text74.Size = New System.Drawing.Size(58, 22)
        Me.Text74.TabIndex = 16147
        Me.Text74.Text = "TextBox1"
        Me.Text74.Visible = False
        '
        'Text73
        '
        Me.Text73.Location = New System.Drawing.Point(59, -25)
        Me.Text73.Margin = New System.Windows.Forms.Padding(0)
        Me.Text73.Name = "Text73"
        Me.Text73.Size = New System.Drawing.Size(58, 22)
        Me.Text73.TabIndex = 16146
        Me.Text73.Text = "TextBox1"
        Me.Text73.Visible = False
        '
        'Text72
        '
        Me.Text72.Location = New System.Drawing.Point(59, -25)
        Me.Text72.Margin = New System.Windows.Forms.Padding(0)
        Me.Text72.Name = "Text72"
        Me.Text72.Size = New System.Drawing.Size(58, 22)
        Me.Text72.TabIndex = 16145
        Me.Text72.Text = "TextBox1"
        Me.Text72.Visible = False
        '
        'Text713
        '
        Me.Text713.Location = New System.Drawing.Point(59, -25)
        Me.Text713.Margin = New System.Windows.Forms.Padding(0)
        Me.Text713.Name = "Text713"
        Me.Text713.Size = New System.Drawing.Size(58, 22)
        Me.Text713.TabIndex = 16156
        Me.Text713.Text = "TextBox1"
        Me.Text713.Visible = False
        '
        'Text712
        '
        Me.Text712.Location = New System.Drawing.Point(59, -25)
        Me.Text712.Margin = New System.Windows.Forms.Padding(0)
        Me.Text712.Name = "Text712"
        Me.Text712.Size = New System.Drawing.Size(58, 22)
        Me.Text712.TabIndex = 16155
        Me.Text712.Text = "TextBox1"
        Me.Text712.Visible = False
        '
        'Text711
        '
        Me.Text711.Location = New System.Drawing.Point(59, -25)
        Me.Text711.Margin = New System.Windows.Forms.Padding(0)
        Me.Text711.Name = "Text711"
        Me.Text711.Size = New System.Drawing.Size(58, 22)
        Me.Text711.TabIndex = 16154
        Me.Text711.Text = "TextBox1"
        Me.Text711.Visible = False
        '
        'Text710
        '
        Me.Text710.Location = New System.Drawing.Point(59, -25)
        Me.Text710.Margin = New System.Windows.Forms.Padding(0)
        Me.Text710.Name = "Text710"
        Me.Text710.Size = New System.Drawing.Size(58, 22)
        Me.Text710.TabIndex = 16153
        Me.Text710.Text = "TextBox1"
        Me.Text710.Visible = False
        '
        'Text71
        '
        Me.Text71.Location = New System.Drawing.Point(59, -25)
        Me.Text71.Margin = New System.Windows.Forms.Padding(0)
        Me.Text71.Name = "Text71"
        Me.Text71.Size = New System.Drawing.Size(58, 22)
        Me.Text71.TabIndex = 16144
        Me.Text71.Text = "TextBox1"
        Me.Text71.Visible = False
        '
        'Text70
        '
        Me.Text70.Location = New System.Drawing.Point(527, 279)
        Me.Text70.Margin = New System.Windows.Forms.Padding(0)
        Me.Text70.Name = "Text70"
        Me.Text70.Size = New System.Drawing.Size(58, 22)
        Me.Text70.TabIndex = 16143
        Me.Text70.Text = "Text70"
        Me.Text70.Visible = False
        '
        'Text610
        '
        Me.Text610.Location = New System.Drawing.Point(59, -25)
        Me.Text610.Margin = New System.Windows.Forms.Padding(0)
        Me.Text610.Name = "Text610"
        Me.Text610.Size = New System.Drawing.Size(58, 22)
        Me.Text610.TabIndex = 16142
        Me.Text610.Text = "TextBox1"
        Me.Text610.Visible = False
        '
        'Text69
        '
        Me.Text69.Location = New System.Drawing.Point(59, -25)
        Me.Text69.Margin = New System.Windows.Forms.Padding(0)
        Me.Text69.Name = "Text69"
        Me.Text69.Size = New System.Drawing.Size(58, 22)
        Me.Text69.TabIndex = 16141
        Me.Text69.Text = "TextBox1"
        Me.Text69.Visible = False
        '
        'Text68
        '
        Me.Text68.Location = New System.Drawing.Point(779, 695)
        Me.Text68.Margin = New System.Windows.Forms.Padding(0)
        Me.Text68.Name = "Text68"
        Me.Text68.Size = New System.Drawing.Size(58, 22)
        Me.Text68.TabIndex = 16140
        Me.Text68.Text = "TextBox1"
        Me.Text68.Visible = False
        '
        'Text67
        '
        Me.Text67.Location = New System.Drawing.Point(771, 687)
        Me.Text67.Margin = New System.Windows.Forms.Padding(0)
        Me.Text67.Name = "Text67"
        Me.Text67.Size = New System.Drawing.Size(58, 22)
        Me.Text67.TabIndex = 16139
        Me.Text67.Text = "TextBox1"
        Me.Text67.Visible = False
        '
        'Text66
        '
        Me.Text66.Location = New System.Drawing.Point(763, 679)
        Me.Text66.Margin = New System.Windows.Forms.Padding(0)
        Me.Text66.Name = "Text66"
        Me.Text66.Size = New System.Drawing.Size(58, 22)
        Me.Text66.TabIndex = 16138
        Me.Text66.Text = "TextBox1"
        Me.Text66.Visible = False
        '
        'Text65
        '
        Me.Text65.Location = New System.Drawing.Point(755, 671)
        Me.Text65.Margin = New System.Windows.Forms.Padding(0)
        Me.Text65.Name = "Text65"
        Me.Text65.Size = New System.Drawing.Size(58, 22)
        Me.Text65.TabIndex = 16137
        Me.Text65.Text = "TextBox1"
        Me.Text65.Visible = False
        '
        'Text64
        '
        Me.Text64.Location = New System.Drawing.Point(747, 663)
        Me.Text64.Margin = New System.Windows.Forms.Padding(0)
        Me.Text64.Name = "Text64"
        Me.Text64.Size = New System.Drawing.Size(58, 22)
        Me.Text64.TabIndex = 16136
        Me.Text64.Text = "TextBox1"
        Me.Text64.Visible = False
        '
        'Text63
        '
        Me.Text63.Location = New System.Drawing.Point(739, 655)
        Me.Text63.Margin = New System.Windows.Forms.Padding(0)
        Me.Text63.Name = "Text63"
        Me.Text63.Size = New System.Drawing.Size(58, 22)
        Me.Text63.TabIndex = 16135
        Me.Text63.Text = "TextBox1"
        Me.Text63.Visible = False
        '
        'Text62
        '
        Me.Text62.Location = New System.Drawing.Point(731, 647)
        Me.Text62.Margin = New System.Windows.Forms.Padding(0)
        Me.Text62.Name = "Text62"
        Me.Text62.Size = New System.Drawing.Size(58, 22)
        Me.Text62.TabIndex = 16134
        Me.Text62.Text = "TextBox1"
        Me.Text62.Visible = False
        '
        'Text61
        '
        Me.Text61.Location = New System.Drawing.Point(723, 639)
        Me.Text61.Margin = New System.Windows.Forms.Padding(0)
        Me.Text61.Name = "Text61"
        Me.Text61.Size = New System.Drawing.Size(58, 22)
        Me.Text61.TabIndex = 16133
        Me.Text61.Text = "TextBox1"
        Me.Text61.Visible = False
        '
        'Text60
        '
        Me.Text60.Location = New System.Drawing.Point(527, 258)
        Me.Text60.Margin = New System.Windows.Forms.Padding(0)
        Me.Text60.Name = "Text60"
        Me.Text60.Size = New System.Drawing.Size(58, 22)
        Me.Text60.TabIndex = 16132
        Me.Text60.Text = "Text60"
        Me.Text60.Visible = False
        '
        'Text520
        '
        Me.Text520.Location = New System.Drawing.Point(715, 631)
        Me.Text520.Margin = New System.Windows.Forms.Padding(0)
        Me.Text520.Name = "Text520"
        Me.Text520.Size = New System.Drawing.Size(58, 22)
        Me.Text520.TabIndex = 16131
        Me.Text520.Text = "TextBox1"
        Me.Text520.Visible = False
        '
        'Text518
        '
        Me.Text518.Location = New System.Drawing.Point(707, 623)
        Me.Text518.Margin = New System.Windows.Forms.Padding(0)
        Me.Text518.Name = "Text518"
        Me.Text518.Size = New System.Drawing.Size(58, 22)
        Me.Text518.TabIndex = 16130
        Me.Text518.Text = "TextBox1"
        Me.Text518.Visible = False
        '
        'Text519
        '
        Me.Text519.Location = New System.Drawing.Point(699, 615)
        Me.Text519.Margin = New System.Windows.Forms.Padding(0)
        Me.Text519.Name = "Text519"
        Me.Text519.Size = New System.Drawing.Size(58, 22)
        Me.Text519.TabIndex = 16129
        Me.Text519.Text = "TextBox1"
        Me.Text519.Visible = False
        '
        'Text517
        '
        Me.Text517.Location = New System.Drawing.Point(691, 607)
        Me.Text517.Margin = New System.Windows.Forms.Padding(0)
        Me.Text517.Name = "Text517"
        Me.Text517.Size = New System.Drawing.Size(58, 22)
        Me.Text517.TabIndex = 16128
        Me.Text517.Text = "TextBox1"
        Me.Text517.Visible = False
        '
        'Text516
        '
        Me.Text516.Location = New System.Drawing.Point(683, 599)
        Me.Text516.Margin = New System.Windows.Forms.Padding(0)
        Me.Text516.Name = "Text516"
        Me.Text516.Size = New System.Drawing.Size(58, 22)
        Me.Text516.TabIndex = 16127
        Me.Text516.Text = "TextBox1"
        Me.Text516.Visible = False
        '
        'Text515
        '
        Me.Text515.Location = New System.Drawing.Point(675, 591)
        Me.Text515.Margin = New System.Windows.Forms.Padding(0)
        Me.Text515.Name = "Text515"
        Me.Text515.Size = New System.Drawing.Size(58, 22)
        Me.Text515.TabIndex = 16126
        Me.Text515.Text = "TextBox1"
        Me.Text515.Visible = False
        '
        'Text514
        '
        Me.Text514.Location = New System.Drawing.Point(667, 583)
        Me.Text514.Margin = New System.Windows.Forms.Padding(0)
        Me.Text514.Name = "Text514"
        Me.Text514.Size = New System.Drawing.Size(58, 22)
        Me.Text514.TabIndex = 16125
        Me.Text514.Text = "TextBox1"
        Me.Text514.Visible = False
        '
        'Text513
        '
        Me.Text513.Location = New System.Drawing.Point(659, 575)
        Me.Text513.Margin = New System.Windows.Forms.Padding(0)
        Me.Text513.Name = "Text513"
        Me.Text513.Size = New System.Drawing.Size(58, 22)
        Me.Text513.TabIndex = 16124
        Me.Text513.Text = "TextBox1"
        Me.Text513.Visible = False
        '
        'Text512
        '
        Me.Text512.Location = New System.Drawing.Point(651, 567)
        Me.Text512.Margin = New System.Windows.Forms.Padding(0)
        Me.Text512.Name = "Text512"
        Me.Text512.Size = New System.Drawing.Size(58, 22)
        Me.Text512.TabIndex = 16123
        Me.Text512.Text = "TextBox1"
        Me.Text512.Visible = False
        '
        'Text511
        '
        Me.Text511.Location = New System.Drawing.Point(643, 559)
        Me.Text511.Margin = New System.Windows.Forms.Padding(0)
        Me.Text511.Name = "Text511"
        Me.Text511.Size = New System.Drawing.Size(58, 22)
        Me.Text511.TabIndex = 16122
        Me.Text511.Text = "TextBox1"
        Me.Text511.Visible = False
        '
        'Text510
        '
        Me.Text510.Location = New System.Drawing.Point(635, 551)
        Me.Text510.Margin = New System.Windows.Forms.Padding(0)
        Me.Text510.Name = "Text510"
        Me.Text510.Size = New System.Drawing.Size(58, 22)
        Me.Text510.TabIndex = 16121
        Me.Text510.Text = "TextBox1"
        Me.Text510.Visible = False
        '
        'Text59
        '
        Me.Text59.Location = New System.Drawing.Point(627, 543)
        Me.Text59.Margin = New System.Windows.Forms.Padding(0)
        Me.Text59.Name = "Text59"
        Me.Text59.Size = New System.Drawing.Size(58, 22)
        Me.Text59.TabIndex = 16120
        Me.Text59.Text = "TextBox1"
        Me.Text59.Visible = False
        '
        'Text58
        '
        Me.Text58.Location = New System.Drawing.Point(619, 535)
        Me.Text58.Margin = New System.Windows.Forms.Padding(0)
        Me.Text58.Name = "Text58"
        Me.Text58.Size = New System.Drawing.Size(58, 22)
        Me.Text58.TabIndex = 16119
        Me.Text58.Text = "TextBox1"
        Me.Text58.Visible = False
        '
        'Text57
        '
        Me.Text57.Location = New System.Drawing.Point(611, 527)
        Me.Text57.Margin = New System.Windows.Forms.Padding(0)
        Me.Text57.Name = "Text57"
        Me.Text57.Size = New System.Drawing.Size(58, 22)
        Me.Text57.TabIndex = 16118
        Me.Text57.Text = "TextBox1"
        Me.Text57.Visible = False
        '
        'Text56
        '
        Me.Text56.Location = New System.Drawing.Point(603, 519)
        Me.Text56.Margin = New System.Windows.Forms.Padding(0)
        Me.Text56.Name = "Text56"
        Me.Text56.Size = New System.Drawing.Size(58, 22)
        Me.Text56.TabIndex = 16117
        Me.Text56.Text = "TextBox1"
        Me.Text56.Visible = False
        '
        'Text55
        '
        Me.Text55.Location = New System.Drawing.Point(595, 511)
        Me.Text55.Margin = New System.Windows.Forms.Padding(0)
        Me.Text55.Name = "Text55"
        Me.Text55.Size = New System.Drawing.Size(58, 22)
        Me.Text55.TabIndex = 16116
        Me.Text55.Text = "TextBox1"
        Me.Text55.Visible = False
        '
        'Text54
        '
        Me.Text54.Location = New System.Drawing.Point(587, 503)
        Me.Text54.Margin = New System.Windows.Forms.Padding(0)
        Me.Text54.Name = "Text54"
        Me.Text54.Size = New System.Drawing.Size(58, 22)
        Me.Text54.TabIndex = 16115
        Me.Text54.Text = "TextBox1"
        Me.Text54.Visible = False
        '
        'Text53
        '
        Me.Text53.Location = New System.Drawing.Point(579, 495)
        Me.Text53.Margin = New System.Windows.Forms.Padding(0)
        Me.Text53.Name = "Text53"
        Me.Text53.Size = New System.Drawing.Size(58, 22)
        Me.Text53.TabIndex = 16114
        Me.Text53.Text = "TextBox1"
        Me.Text53.Visible = False
        '
        'Text52
        '
        Me.Text52.Location = New System.Drawing.Point(571, 487)
        Me.Text52.Margin = New System.Windows.Forms.Padding(0)
        Me.Text52.Name = "Text52"
        Me.Text52.Size = New System.Drawing.Size(58, 22)
        Me.Text52.TabIndex = 16113
        Me.Text52.Text = "TextBox1"
        Me.Text52.Visible = False
        '
        'Text51
        '
        Me.Text51.Location = New System.Drawing.Point(563, 479)
        Me.Text51.Margin = New System.Windows.Forms.Padding(0)
        Me.Text51.Name = "Text51"
        Me.Text51.Size = New System.Drawing.Size(58, 22)
        Me.Text51.TabIndex = 16112
        Me.Text51.Text = "TextBox1"
        Me.Text51.Visible = False
        '
        'Text50
        '
        Me.Text50.Location = New System.Drawing.Point(529, 234)
        Me.Text50.Margin = New System.Windows.Forms.Padding(0)
        Me.Text50.Name = "Text50"
        Me.Text50.Size = New System.Drawing.Size(58, 22)
        Me.Text50.TabIndex = 16111
        Me.Text50.Text = "Text50"
        Me.Text50.Visible = False
        '
        'Text4110
        '
        Me.Text4110.Location = New System.Drawing.Point(555, 471)
        Me.Text4110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4110.Name = "Text4110"
        Me.Text4110.Size = New System.Drawing.Size(58, 22)
        Me.Text4110.TabIndex = 16110
        Me.Text4110.Text = "TextBox1"
        Me.Text4110.Visible = False
        '
        'Text4109
        '
        Me.Text4109.Location = New System.Drawing.Point(547, 463)
        Me.Text4109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4109.Name = "Text4109"
        Me.Text4109.Size = New System.Drawing.Size(58, 22)
        Me.Text4109.TabIndex = 16109
        Me.Text4109.Text = "TextBox1"
        Me.Text4109.Visible = False
        '
        'Text4108
        '
        Me.Text4108.Location = New System.Drawing.Point(539, 455)
        Me.Text4108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4108.Name = "Text4108"
        Me.Text4108.Size = New System.Drawing.Size(58, 22)
        Me.Text4108.TabIndex = 16108
        Me.Text4108.Text = "TextBox1"
        Me.Text4108.Visible = False
        '
        'Text4107
        '
        Me.Text4107.Location = New System.Drawing.Point(531, 447)
        Me.Text4107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4107.Name = "Text4107"
        Me.Text4107.Size = New System.Drawing.Size(58, 22)
        Me.Text4107.TabIndex = 16107
        Me.Text4107.Text = "TextBox1"
        Me.Text4107.Visible = False
        '
        'Text4106
        '
        Me.Text4106.Location = New System.Drawing.Point(523, 439)
        Me.Text4106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4106.Name = "Text4106"
        Me.Text4106.Size = New System.Drawing.Size(58, 22)
        Me.Text4106.TabIndex = 16106
        Me.Text4106.Text = "TextBox1"
        Me.Text4106.Visible = False
        '
        'Text4105
        '
        Me.Text4105.Location = New System.Drawing.Point(515, 431)
        Me.Text4105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4105.Name = "Text4105"
        Me.Text4105.Size = New System.Drawing.Size(58, 22)
        Me.Text4105.TabIndex = 16105
        Me.Text4105.Text = "TextBox1"
        Me.Text4105.Visible = False
        '
        'Text4104
        '
        Me.Text4104.Location = New System.Drawing.Point(507, 423)
        Me.Text4104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4104.Name = "Text4104"
        Me.Text4104.Size = New System.Drawing.Size(58, 22)
        Me.Text4104.TabIndex = 16104
        Me.Text4104.Text = "TextBox1"
        Me.Text4104.Visible = False
        '
        'Text4103
        '
        Me.Text4103.Location = New System.Drawing.Point(499, 415)
        Me.Text4103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4103.Name = "Text4103"
        Me.Text4103.Size = New System.Drawing.Size(58, 22)
        Me.Text4103.TabIndex = 16103
        Me.Text4103.Text = "TextBox1"
        Me.Text4103.Visible = False
        '
        'Text4102
        '
        Me.Text4102.Location = New System.Drawing.Point(491, 407)
        Me.Text4102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4102.Name = "Text4102"
        Me.Text4102.Size = New System.Drawing.Size(58, 22)
        Me.Text4102.TabIndex = 16102
        Me.Text4102.Text = "TextBox1"
        Me.Text4102.Visible = False
        '
        'Text4101
        '
        Me.Text4101.Location = New System.Drawing.Point(483, 399)
        Me.Text4101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4101.Name = "Text4101"
        Me.Text4101.Size = New System.Drawing.Size(58, 22)
        Me.Text4101.TabIndex = 16101
        Me.Text4101.Text = "TextBox1"
        Me.Text4101.Visible = False
        '
        'Text4100
        '
        Me.Text4100.Location = New System.Drawing.Point(475, 391)
        Me.Text4100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text4100.Name = "Text4100"
        Me.Text4100.Size = New System.Drawing.Size(58, 22)
        Me.Text4100.TabIndex = 16100
        Me.Text4100.Text = "TextBox1"
        Me.Text4100.Visible = False
        '
        'Text499
        '
        Me.Text499.Location = New System.Drawing.Point(467, 383)
        Me.Text499.Margin = New System.Windows.Forms.Padding(0)
        Me.Text499.Name = "Text499"
        Me.Text499.Size = New System.Drawing.Size(58, 22)
        Me.Text499.TabIndex = 16099
        Me.Text499.Text = "TextBox1"
        Me.Text499.Visible = False
        '
        'Text498
        '
        Me.Text498.Location = New System.Drawing.Point(459, 375)
        Me.Text498.Margin = New System.Windows.Forms.Padding(0)
        Me.Text498.Name = "Text498"
        Me.Text498.Size = New System.Drawing.Size(58, 22)
        Me.Text498.TabIndex = 16098
        Me.Text498.Text = "TextBox1"
        Me.Text498.Visible = False
        '
        'Text497
        '
        Me.Text497.Location = New System.Drawing.Point(451, 367)
        Me.Text497.Margin = New System.Windows.Forms.Padding(0)
        Me.Text497.Name = "Text497"
        Me.Text497.Size = New System.Drawing.Size(58, 22)
        Me.Text497.TabIndex = 16097
        Me.Text497.Text = "TextBox1"
        Me.Text497.Visible = False
        '
        'Text496
        '
        Me.Text496.Location = New System.Drawing.Point(443, 359)
        Me.Text496.Margin = New System.Windows.Forms.Padding(0)
        Me.Text496.Name = "Text496"
        Me.Text496.Size = New System.Drawing.Size(58, 22)
        Me.Text496.TabIndex = 16096
        Me.Text496.Text = "TextBox1"
        Me.Text496.Visible = False
        '
        'Text495
        '
        Me.Text495.Location = New System.Drawing.Point(435, 351)
        Me.Text495.Margin = New System.Windows.Forms.Padding(0)
        Me.Text495.Name = "Text495"
        Me.Text495.Size = New System.Drawing.Size(58, 22)
        Me.Text495.TabIndex = 16095
        Me.Text495.Text = "TextBox1"
        Me.Text495.Visible = False
        '
        'Text494
        '
        Me.Text494.Location = New System.Drawing.Point(427, 343)
        Me.Text494.Margin = New System.Windows.Forms.Padding(0)
        Me.Text494.Name = "Text494"
        Me.Text494.Size = New System.Drawing.Size(58, 22)
        Me.Text494.TabIndex = 16094
        Me.Text494.Text = "TextBox1"
        Me.Text494.Visible = False
        '
        'Text493
        '
        Me.Text493.Location = New System.Drawing.Point(419, 335)
        Me.Text493.Margin = New System.Windows.Forms.Padding(0)
        Me.Text493.Name = "Text493"
        Me.Text493.Size = New System.Drawing.Size(58, 22)
        Me.Text493.TabIndex = 16093
        Me.Text493.Text = "TextBox1"
        Me.Text493.Visible = False
        '
        'Text492
        '
        Me.Text492.Location = New System.Drawing.Point(411, 327)
        Me.Text492.Margin = New System.Windows.Forms.Padding(0)
        Me.Text492.Name = "Text492"
        Me.Text492.Size = New System.Drawing.Size(58, 22)
        Me.Text492.TabIndex = 16092
        Me.Text492.Text = "TextBox1"
        Me.Text492.Visible = False
        '
        'Text491
        '
        Me.Text491.Location = New System.Drawing.Point(403, 319)
        Me.Text491.Margin = New System.Windows.Forms.Padding(0)
        Me.Text491.Name = "Text491"
        Me.Text491.Size = New System.Drawing.Size(58, 22)
        Me.Text491.TabIndex = 16091
        Me.Text491.Text = "TextBox1"
        Me.Text491.Visible = False
        '
        'Text490
        '
        Me.Text490.Location = New System.Drawing.Point(395, 311)
        Me.Text490.Margin = New System.Windows.Forms.Padding(0)
        Me.Text490.Name = "Text490"
        Me.Text490.Size = New System.Drawing.Size(58, 22)
        Me.Text490.TabIndex = 16090
        Me.Text490.Text = "TextBox1"
        Me.Text490.Visible = False
        '
        'Text489
        '
        Me.Text489.Location = New System.Drawing.Point(387, 303)
        Me.Text489.Margin = New System.Windows.Forms.Padding(0)
        Me.Text489.Name = "Text489"
        Me.Text489.Size = New System.Drawing.Size(58, 22)
        Me.Text489.TabIndex = 16089
        Me.Text489.Text = "TextBox1"
        Me.Text489.Visible = False
        '
        'Text488
        '
        Me.Text488.Location = New System.Drawing.Point(379, 295)
        Me.Text488.Margin = New System.Windows.Forms.Padding(0)
        Me.Text488.Name = "Text488"
        Me.Text488.Size = New System.Drawing.Size(58, 22)
        Me.Text488.TabIndex = 16088
        Me.Text488.Text = "TextBox1"
        Me.Text488.Visible = False
        '
        'Text487
        '
        Me.Text487.Location = New System.Drawing.Point(371, 287)
        Me.Text487.Margin = New System.Windows.Forms.Padding(0)
        Me.Text487.Name = "Text487"
        Me.Text487.Size = New System.Drawing.Size(58, 22)
        Me.Text487.TabIndex = 16087
        Me.Text487.Text = "TextBox1"
        Me.Text487.Visible = False
        '
        'Text486
        '
        Me.Text486.Location = New System.Drawing.Point(363, 279)
        Me.Text486.Margin = New System.Windows.Forms.Padding(0)
        Me.Text486.Name = "Text486"
        Me.Text486.Size = New System.Drawing.Size(58, 22)
        Me.Text486.TabIndex = 16086
        Me.Text486.Text = "TextBox1"
        Me.Text486.Visible = False
        '
        'Text485
        '
        Me.Text485.Location = New System.Drawing.Point(355, 271)
        Me.Text485.Margin = New System.Windows.Forms.Padding(0)
        Me.Text485.Name = "Text485"
        Me.Text485.Size = New System.Drawing.Size(58, 22)
        Me.Text485.TabIndex = 16085
        Me.Text485.Text = "TextBox1"
        Me.Text485.Visible = False
        '
        'Text484
        '
        Me.Text484.Location = New System.Drawing.Point(347, 263)
        Me.Text484.Margin = New System.Windows.Forms.Padding(0)
        Me.Text484.Name = "Text484"
        Me.Text484.Size = New System.Drawing.Size(58, 22)
        Me.Text484.TabIndex = 16084
        Me.Text484.Text = "TextBox1"
        Me.Text484.Visible = False
        '
        'Text483
        '
        Me.Text483.Location = New System.Drawing.Point(339, 255)
        Me.Text483.Margin = New System.Windows.Forms.Padding(0)
        Me.Text483.Name = "Text483"
        Me.Text483.Size = New System.Drawing.Size(58, 22)
        Me.Text483.TabIndex = 16083
        Me.Text483.Text = "TextBox1"
        Me.Text483.Visible = False
        '
        'Text481
        '
        Me.Text481.Location = New System.Drawing.Point(323, 239)
        Me.Text481.Margin = New System.Windows.Forms.Padding(0)
        Me.Text481.Name = "Text481"
        Me.Text481.Size = New System.Drawing.Size(58, 22)
        Me.Text481.TabIndex = 16081
        Me.Text481.Text = "TextBox1"
        Me.Text481.Visible = False
        '
        'Text482
        '
        Me.Text482.Location = New System.Drawing.Point(331, 247)
        Me.Text482.Margin = New System.Windows.Forms.Padding(0)
        Me.Text482.Name = "Text482"
        Me.Text482.Size = New System.Drawing.Size(58, 22)
        Me.Text482.TabIndex = 16082
        Me.Text482.Text = "TextBox1"
        Me.Text482.Visible = False
        '
        'Text480
        '
        Me.Text480.Location = New System.Drawing.Point(315, 231)
        Me.Text480.Margin = New System.Windows.Forms.Padding(0)
        Me.Text480.Name = "Text480"
        Me.Text480.Size = New System.Drawing.Size(58, 22)
        Me.Text480.TabIndex = 16080
        Me.Text480.Text = "TextBox1"
        Me.Text480.Visible = False
        '
        'Text479
        '
        Me.Text479.Location = New System.Drawing.Point(307, 223)
        Me.Text479.Margin = New System.Windows.Forms.Padding(0)
        Me.Text479.Name = "Text479"
        Me.Text479.Size = New System.Drawing.Size(58, 22)
        Me.Text479.TabIndex = 16079
        Me.Text479.Text = "TextBox1"
        Me.Text479.Visible = False
        '
        'Text478
        '
        Me.Text478.Location = New System.Drawing.Point(299, 215)
        Me.Text478.Margin = New System.Windows.Forms.Padding(0)
        Me.Text478.Name = "Text478"
        Me.Text478.Size = New System.Drawing.Size(58, 22)
        Me.Text478.TabIndex = 16078
        Me.Text478.Text = "TextBox1"
        Me.Text478.Visible = False
        '
        'Text477
        '
        Me.Text477.Location = New System.Drawing.Point(291, 207)
        Me.Text477.Margin = New System.Windows.Forms.Padding(0)
        Me.Text477.Name = "Text477"
        Me.Text477.Size = New System.Drawing.Size(58, 22)
        Me.Text477.TabIndex = 16077
        Me.Text477.Text = "TextBox1"
        Me.Text477.Visible = False
        '
        'Text476
        '
        Me.Text476.Location = New System.Drawing.Point(283, 199)
        Me.Text476.Margin = New System.Windows.Forms.Padding(0)
        Me.Text476.Name = "Text476"
        Me.Text476.Size = New System.Drawing.Size(58, 22)
        Me.Text476.TabIndex = 16076
        Me.Text476.Text = "TextBox1"
        Me.Text476.Visible = False
        '
        'Text475
        '
        Me.Text475.Location = New System.Drawing.Point(275, 191)
        Me.Text475.Margin = New System.Windows.Forms.Padding(0)
        Me.Text475.Name = "Text475"
        Me.Text475.Size = New System.Drawing.Size(58, 22)
        Me.Text475.TabIndex = 16075
        Me.Text475.Text = "TextBox1"
        Me.Text475.Visible = False
        '
        'Text474
        '
        Me.Text474.Location = New System.Drawing.Point(267, 183)
        Me.Text474.Margin = New System.Windows.Forms.Padding(0)
        Me.Text474.Name = "Text474"
        Me.Text474.Size = New System.Drawing.Size(58, 22)
        Me.Text474.TabIndex = 16074
        Me.Text474.Text = "TextBox1"
        Me.Text474.Visible = False
        '
        'Text473
        '
        Me.Text473.Location = New System.Drawing.Point(259, 175)
        Me.Text473.Margin = New System.Windows.Forms.Padding(0)
        Me.Text473.Name = "Text473"
        Me.Text473.Size = New System.Drawing.Size(58, 22)
        Me.Text473.TabIndex = 16073
        Me.Text473.Text = "TextBox1"
        Me.Text473.Visible = False
        '
        'Text472
        '
        Me.Text472.Location = New System.Drawing.Point(251, 167)
        Me.Text472.Margin = New System.Windows.Forms.Padding(0)
        Me.Text472.Name = "Text472"
        Me.Text472.Size = New System.Drawing.Size(58, 22)
        Me.Text472.TabIndex = 16072
        Me.Text472.Text = "TextBox1"
        Me.Text472.Visible = False
        '
        'Text471
        '
        Me.Text471.Location = New System.Drawing.Point(243, 159)
        Me.Text471.Margin = New System.Windows.Forms.Padding(0)
        Me.Text471.Name = "Text471"
        Me.Text471.Size = New System.Drawing.Size(58, 22)
        Me.Text471.TabIndex = 16071
        Me.Text471.Text = "TextBox1"
        Me.Text471.Visible = False
        '
        'Text470
        '
        Me.Text470.Location = New System.Drawing.Point(235, 151)
        Me.Text470.Margin = New System.Windows.Forms.Padding(0)
        Me.Text470.Name = "Text470"
        Me.Text470.Size = New System.Drawing.Size(58, 22)
        Me.Text470.TabIndex = 16070
        Me.Text470.Text = "TextBox1"
        Me.Text470.Visible = False
        '
        'Text469
        '
        Me.Text469.Location = New System.Drawing.Point(227, 143)
        Me.Text469.Margin = New System.Windows.Forms.Padding(0)
        Me.Text469.Name = "Text469"
        Me.Text469.Size = New System.Drawing.Size(58, 22)
        Me.Text469.TabIndex = 16069
        Me.Text469.Text = "TextBox1"
        Me.Text469.Visible = False
        '
        'Text468
        '
        Me.Text468.Location = New System.Drawing.Point(219, 135)
        Me.Text468.Margin = New System.Windows.Forms.Padding(0)
        Me.Text468.Name = "Text468"
        Me.Text468.Size = New System.Drawing.Size(58, 22)
        Me.Text468.TabIndex = 16068
        Me.Text468.Text = "TextBox1"
        Me.Text468.Visible = False
        '
        'Text467
        '
        Me.Text467.Location = New System.Drawing.Point(211, 127)
        Me.Text467.Margin = New System.Windows.Forms.Padding(0)
        Me.Text467.Name = "Text467"
        Me.Text467.Size = New System.Drawing.Size(58, 22)
        Me.Text467.TabIndex = 16067
        Me.Text467.Text = "TextBox1"
        Me.Text467.Visible = False
        '
        'Text466
        '
        Me.Text466.Location = New System.Drawing.Point(203, 119)
        Me.Text466.Margin = New System.Windows.Forms.Padding(0)
        Me.Text466.Name = "Text466"
        Me.Text466.Size = New System.Drawing.Size(58, 22)
        Me.Text466.TabIndex = 16066
        Me.Text466.Text = "TextBox1"
        Me.Text466.Visible = False
        '
        'Text465
        '
        Me.Text465.Location = New System.Drawing.Point(195, 111)
        Me.Text465.Margin = New System.Windows.Forms.Padding(0)
        Me.Text465.Name = "Text465"
        Me.Text465.Size = New System.Drawing.Size(58, 22)
        Me.Text465.TabIndex = 16065
        Me.Text465.Text = "TextBox1"
        Me.Text465.Visible = False
        '
        'Text464
        '
        Me.Text464.Location = New System.Drawing.Point(187, 103)
        Me.Text464.Margin = New System.Windows.Forms.Padding(0)
        Me.Text464.Name = "Text464"
        Me.Text464.Size = New System.Drawing.Size(58, 22)
        Me.Text464.TabIndex = 16064
        Me.Text464.Text = "TextBox1"
        Me.Text464.Visible = False
        '
        'Text463
        '
        Me.Text463.Location = New System.Drawing.Point(179, 95)
        Me.Text463.Margin = New System.Windows.Forms.Padding(0)
        Me.Text463.Name = "Text463"
        Me.Text463.Size = New System.Drawing.Size(58, 22)
        Me.Text463.TabIndex = 16063
        Me.Text463.Text = "TextBox1"
        Me.Text463.Visible = False
        '
        'Text462
        '
        Me.Text462.Location = New System.Drawing.Point(171, 87)
        Me.Text462.Margin = New System.Windows.Forms.Padding(0)
        Me.Text462.Name = "Text462"
        Me.Text462.Size = New System.Drawing.Size(58, 22)
        Me.Text462.TabIndex = 16062
        Me.Text462.Text = "TextBox1"
        Me.Text462.Visible = False
        '
        'Text461
        '
        Me.Text461.Location = New System.Drawing.Point(163, 79)
        Me.Text461.Margin = New System.Windows.Forms.Padding(0)
        Me.Text461.Name = "Text461"
        Me.Text461.Size = New System.Drawing.Size(58, 22)
        Me.Text461.TabIndex = 16061
        Me.Text461.Text = "TextBox1"
        Me.Text461.Visible = False
        '
        'Text460
        '
        Me.Text460.Location = New System.Drawing.Point(155, 71)
        Me.Text460.Margin = New System.Windows.Forms.Padding(0)
        Me.Text460.Name = "Text460"
        Me.Text460.Size = New System.Drawing.Size(58, 22)
        Me.Text460.TabIndex = 16060
        Me.Text460.Text = "TextBox1"
        Me.Text460.Visible = False
        '
        'Text459
        '
        Me.Text459.Location = New System.Drawing.Point(147, 63)
        Me.Text459.Margin = New System.Windows.Forms.Padding(0)
        Me.Text459.Name = "Text459"
        Me.Text459.Size = New System.Drawing.Size(58, 22)
        Me.Text459.TabIndex = 16059
        Me.Text459.Text = "TextBox1"
        Me.Text459.Visible = False
        '
        'Text458
        '
        Me.Text458.Location = New System.Drawing.Point(139, 55)
        Me.Text458.Margin = New System.Windows.Forms.Padding(0)
        Me.Text458.Name = "Text458"
        Me.Text458.Size = New System.Drawing.Size(58, 22)
        Me.Text458.TabIndex = 16058
        Me.Text458.Text = "TextBox1"
        Me.Text458.Visible = False
        '
        'Text457
        '
        Me.Text457.Location = New System.Drawing.Point(131, 47)
        Me.Text457.Margin = New System.Windows.Forms.Padding(0)
        Me.Text457.Name = "Text457"
        Me.Text457.Size = New System.Drawing.Size(58, 22)
        Me.Text457.TabIndex = 16057
        Me.Text457.Text = "TextBox1"
        Me.Text457.Visible = False
        '
        'Text456
        '
        Me.Text456.Location = New System.Drawing.Point(123, 39)
        Me.Text456.Margin = New System.Windows.Forms.Padding(0)
        Me.Text456.Name = "Text456"
        Me.Text456.Size = New System.Drawing.Size(58, 22)
        Me.Text456.TabIndex = 16056
        Me.Text456.Text = "TextBox1"
        Me.Text456.Visible = False
        '
        'Text455
        '
        Me.Text455.Location = New System.Drawing.Point(115, 31)
        Me.Text455.Margin = New System.Windows.Forms.Padding(0)
        Me.Text455.Name = "Text455"
        Me.Text455.Size = New System.Drawing.Size(58, 22)
        Me.Text455.TabIndex = 16055
        Me.Text455.Text = "TextBox1"
        Me.Text455.Visible = False
        '
        'Text454
        '
        Me.Text454.Location = New System.Drawing.Point(107, 23)
        Me.Text454.Margin = New System.Windows.Forms.Padding(0)
        Me.Text454.Name = "Text454"
        Me.Text454.Size = New System.Drawing.Size(58, 22)
        Me.Text454.TabIndex = 16054
        Me.Text454.Text = "TextBox1"
        Me.Text454.Visible = False
        '
        'Text453
        '
        Me.Text453.Location = New System.Drawing.Point(99, 15)
        Me.Text453.Margin = New System.Windows.Forms.Padding(0)
        Me.Text453.Name = "Text453"
        Me.Text453.Size = New System.Drawing.Size(58, 22)
        Me.Text453.TabIndex = 16053
        Me.Text453.Text = "TextBox1"
        Me.Text453.Visible = False
        '
        'Text452
        '
        Me.Text452.Location = New System.Drawing.Point(91, 7)
        Me.Text452.Margin = New System.Windows.Forms.Padding(0)
        Me.Text452.Name = "Text452"
        Me.Text452.Size = New System.Drawing.Size(58, 22)
        Me.Text452.TabIndex = 16052
        Me.Text452.Text = "TextBox1"
        Me.Text452.Visible = False
        '
        'Text451
        '
        Me.Text451.Location = New System.Drawing.Point(83, -1)
        Me.Text451.Margin = New System.Windows.Forms.Padding(0)
        Me.Text451.Name = "Text451"
        Me.Text451.Size = New System.Drawing.Size(58, 22)
        Me.Text451.TabIndex = 16051
        Me.Text451.Text = "TextBox1"
        Me.Text451.Visible = False
        '
        'Text450
        '
        Me.Text450.Location = New System.Drawing.Point(75, -9)
        Me.Text450.Margin = New System.Windows.Forms.Padding(0)
        Me.Text450.Name = "Text450"
        Me.Text450.Size = New System.Drawing.Size(58, 22)
        Me.Text450.TabIndex = 16050
        Me.Text450.Text = "TextBox1"
        Me.Text450.Visible = False
        '
        'Text449
        '
        Me.Text449.Location = New System.Drawing.Point(67, -17)
        Me.Text449.Margin = New System.Windows.Forms.Padding(0)
        Me.Text449.Name = "Text449"
        Me.Text449.Size = New System.Drawing.Size(58, 22)
        Me.Text449.TabIndex = 16049
        Me.Text449.Text = "TextBox1"
        Me.Text449.Visible = False
        '
        'Text448
        '
        Me.Text448.Location = New System.Drawing.Point(59, -25)
        Me.Text448.Margin = New System.Windows.Forms.Padding(0)
        Me.Text448.Name = "Text448"
        Me.Text448.Size = New System.Drawing.Size(58, 22)
        Me.Text448.TabIndex = 16048
        Me.Text448.Text = "TextBox1"
        Me.Text448.Visible = False
        '
        'Text447
        '
        Me.Text447.Location = New System.Drawing.Point(780, 698)
        Me.Text447.Margin = New System.Windows.Forms.Padding(0)
        Me.Text447.Name = "Text447"
        Me.Text447.Size = New System.Drawing.Size(58, 22)
        Me.Text447.TabIndex = 16047
        Me.Text447.Text = "TextBox1"
        Me.Text447.Visible = False
        '
        'Text446
        '
        Me.Text446.Location = New System.Drawing.Point(772, 690)
        Me.Text446.Margin = New System.Windows.Forms.Padding(0)
        Me.Text446.Name = "Text446"
        Me.Text446.Size = New System.Drawing.Size(58, 22)
        Me.Text446.TabIndex = 16046
        Me.Text446.Text = "TextBox1"
        Me.Text446.Visible = False
        '
        'Text445
        '
        Me.Text445.Location = New System.Drawing.Point(764, 682)
        Me.Text445.Margin = New System.Windows.Forms.Padding(0)
        Me.Text445.Name = "Text445"
        Me.Text445.Size = New System.Drawing.Size(58, 22)
        Me.Text445.TabIndex = 16045
        Me.Text445.Text = "TextBox1"
        Me.Text445.Visible = False
        '
        'Text444
        '
        Me.Text444.Location = New System.Drawing.Point(756, 674)
        Me.Text444.Margin = New System.Windows.Forms.Padding(0)
        Me.Text444.Name = "Text444"
        Me.Text444.Size = New System.Drawing.Size(58, 22)
        Me.Text444.TabIndex = 16044
        Me.Text444.Text = "TextBox1"
        Me.Text444.Visible = False
        '
        'Text443
        '
        Me.Text443.Location = New System.Drawing.Point(748, 666)
        Me.Text443.Margin = New System.Windows.Forms.Padding(0)
        Me.Text443.Name = "Text443"
        Me.Text443.Size = New System.Drawing.Size(58, 22)
        Me.Text443.TabIndex = 16043
        Me.Text443.Text = "TextBox1"
        Me.Text443.Visible = False
        '
        'Text442
        '
        Me.Text442.Location = New System.Drawing.Point(740, 658)
        Me.Text442.Margin = New System.Windows.Forms.Padding(0)
        Me.Text442.Name = "Text442"
        Me.Text442.Size = New System.Drawing.Size(58, 22)
        Me.Text442.TabIndex = 16042
        Me.Text442.Text = "TextBox1"
        Me.Text442.Visible = False
        '
        'Text441
        '
        Me.Text441.Location = New System.Drawing.Point(732, 650)
        Me.Text441.Margin = New System.Windows.Forms.Padding(0)
        Me.Text441.Name = "Text441"
        Me.Text441.Size = New System.Drawing.Size(58, 22)
        Me.Text441.TabIndex = 16041
        Me.Text441.Text = "TextBox1"
        Me.Text441.Visible = False
        '
        'Text440
        '
        Me.Text440.Location = New System.Drawing.Point(724, 642)
        Me.Text440.Margin = New System.Windows.Forms.Padding(0)
        Me.Text440.Name = "Text440"
        Me.Text440.Size = New System.Drawing.Size(58, 22)
        Me.Text440.TabIndex = 16040
        Me.Text440.Text = "TextBox1"
        Me.Text440.Visible = False
        '
        'Text439
        '
        Me.Text439.Location = New System.Drawing.Point(716, 634)
        Me.Text439.Margin = New System.Windows.Forms.Padding(0)
        Me.Text439.Name = "Text439"
        Me.Text439.Size = New System.Drawing.Size(58, 22)
        Me.Text439.TabIndex = 16039
        Me.Text439.Text = "TextBox1"
        Me.Text439.Visible = False
        '
        'Text438
        '
        Me.Text438.Location = New System.Drawing.Point(708, 626)
        Me.Text438.Margin = New System.Windows.Forms.Padding(0)
        Me.Text438.Name = "Text438"
        Me.Text438.Size = New System.Drawing.Size(58, 22)
        Me.Text438.TabIndex = 16038
        Me.Text438.Text = "TextBox1"
        Me.Text438.Visible = False
        '
        'Text437
        '
        Me.Text437.Location = New System.Drawing.Point(700, 618)
        Me.Text437.Margin = New System.Windows.Forms.Padding(0)
        Me.Text437.Name = "Text437"
        Me.Text437.Size = New System.Drawing.Size(58, 22)
        Me.Text437.TabIndex = 16037
        Me.Text437.Text = "TextBox1"
        Me.Text437.Visible = False
        '
        'Text436
        '
        Me.Text436.Location = New System.Drawing.Point(692, 610)
        Me.Text436.Margin = New System.Windows.Forms.Padding(0)
        Me.Text436.Name = "Text436"
        Me.Text436.Size = New System.Drawing.Size(58, 22)
        Me.Text436.TabIndex = 16036
        Me.Text436.Text = "TextBox1"
        Me.Text436.Visible = False
        '
        'Text435
        '
        Me.Text435.Location = New System.Drawing.Point(684, 602)
        Me.Text435.Margin = New System.Windows.Forms.Padding(0)
        Me.Text435.Name = "Text435"
        Me.Text435.Size = New System.Drawing.Size(58, 22)
        Me.Text435.TabIndex = 16035
        Me.Text435.Text = "TextBox1"
        Me.Text435.Visible = False
        '
        'Text434
        '
        Me.Text434.Location = New System.Drawing.Point(676, 594)
        Me.Text434.Margin = New System.Windows.Forms.Padding(0)
        Me.Text434.Name = "Text434"
        Me.Text434.Size = New System.Drawing.Size(58, 22)
        Me.Text434.TabIndex = 16034
        Me.Text434.Text = "TextBox1"
        Me.Text434.Visible = False
        '
        'Text433
        '
        Me.Text433.Location = New System.Drawing.Point(668, 586)
        Me.Text433.Margin = New System.Windows.Forms.Padding(0)
        Me.Text433.Name = "Text433"
        Me.Text433.Size = New System.Drawing.Size(58, 22)
        Me.Text433.TabIndex = 16033
        Me.Text433.Text = "TextBox1"
        Me.Text433.Visible = False
        '
        'Text432
        '
        Me.Text432.Location = New System.Drawing.Point(660, 578)
        Me.Text432.Margin = New System.Windows.Forms.Padding(0)
        Me.Text432.Name = "Text432"
        Me.Text432.Size = New System.Drawing.Size(58, 22)
        Me.Text432.TabIndex = 16032
        Me.Text432.Text = "TextBox1"
        Me.Text432.Visible = False
        '
        'Text431
        '
        Me.Text431.Location = New System.Drawing.Point(652, 570)
        Me.Text431.Margin = New System.Windows.Forms.Padding(0)
        Me.Text431.Name = "Text431"
        Me.Text431.Size = New System.Drawing.Size(58, 22)
        Me.Text431.TabIndex = 16031
        Me.Text431.Text = "TextBox1"
        Me.Text431.Visible = False
        '
        'Text430
        '
        Me.Text430.Location = New System.Drawing.Point(644, 562)
        Me.Text430.Margin = New System.Windows.Forms.Padding(0)
        Me.Text430.Name = "Text430"
        Me.Text430.Size = New System.Drawing.Size(58, 22)
        Me.Text430.TabIndex = 16030
        Me.Text430.Text = "TextBox1"
        Me.Text430.Visible = False
        '
        'Text429
        '
        Me.Text429.Location = New System.Drawing.Point(636, 554)
        Me.Text429.Margin = New System.Windows.Forms.Padding(0)
        Me.Text429.Name = "Text429"
        Me.Text429.Size = New System.Drawing.Size(58, 22)
        Me.Text429.TabIndex = 16029
        Me.Text429.Text = "TextBox1"
        Me.Text429.Visible = False
        '
        'Text428
        '
        Me.Text428.Location = New System.Drawing.Point(628, 546)
        Me.Text428.Margin = New System.Windows.Forms.Padding(0)
        Me.Text428.Name = "Text428"
        Me.Text428.Size = New System.Drawing.Size(58, 22)
        Me.Text428.TabIndex = 16028
        Me.Text428.Text = "TextBox1"
        Me.Text428.Visible = False
        '
        'Text427
        '
        Me.Text427.Location = New System.Drawing.Point(620, 538)
        Me.Text427.Margin = New System.Windows.Forms.Padding(0)
        Me.Text427.Name = "Text427"
        Me.Text427.Size = New System.Drawing.Size(58, 22)
        Me.Text427.TabIndex = 16027
        Me.Text427.Text = "TextBox1"
        Me.Text427.Visible = False
        '
        'Text426
        '
        Me.Text426.Location = New System.Drawing.Point(612, 530)
        Me.Text426.Margin = New System.Windows.Forms.Padding(0)
        Me.Text426.Name = "Text426"
        Me.Text426.Size = New System.Drawing.Size(58, 22)
        Me.Text426.TabIndex = 16026
        Me.Text426.Text = "TextBox1"
        Me.Text426.Visible = False
        '
        'Text425
        '
        Me.Text425.Location = New System.Drawing.Point(604, 522)
        Me.Text425.Margin = New System.Windows.Forms.Padding(0)
        Me.Text425.Name = "Text425"
        Me.Text425.Size = New System.Drawing.Size(58, 22)
        Me.Text425.TabIndex = 16025
        Me.Text425.Text = "TextBox1"
        Me.Text425.Visible = False
        '
        'Text424
        '
        Me.Text424.Location = New System.Drawing.Point(596, 514)
        Me.Text424.Margin = New System.Windows.Forms.Padding(0)
        Me.Text424.Name = "Text424"
        Me.Text424.Size = New System.Drawing.Size(58, 22)
        Me.Text424.TabIndex = 16024
        Me.Text424.Text = "TextBox1"
        Me.Text424.Visible = False
        '
        'Text423
        '
        Me.Text423.Location = New System.Drawing.Point(588, 506)
        Me.Text423.Margin = New System.Windows.Forms.Padding(0)
        Me.Text423.Name = "Text423"
        Me.Text423.Size = New System.Drawing.Size(58, 22)
        Me.Text423.TabIndex = 16023
        Me.Text423.Text = "TextBox1"
        Me.Text423.Visible = False
        '
        'Text422
        '
        Me.Text422.Location = New System.Drawing.Point(580, 498)
        Me.Text422.Margin = New System.Windows.Forms.Padding(0)
        Me.Text422.Name = "Text422"
        Me.Text422.Size = New System.Drawing.Size(58, 22)
        Me.Text422.TabIndex = 16022
        Me.Text422.Text = "TextBox1"
        Me.Text422.Visible = False
        '
        'Text421
        '
        Me.Text421.Location = New System.Drawing.Point(572, 490)
        Me.Text421.Margin = New System.Windows.Forms.Padding(0)
        Me.Text421.Name = "Text421"
        Me.Text421.Size = New System.Drawing.Size(58, 22)
        Me.Text421.TabIndex = 16021
        Me.Text421.Text = "TextBox1"
        Me.Text421.Visible = False
        '
        'Text420
        '
        Me.Text420.Location = New System.Drawing.Point(564, 482)
        Me.Text420.Margin = New System.Windows.Forms.Padding(0)
        Me.Text420.Name = "Text420"
        Me.Text420.Size = New System.Drawing.Size(58, 22)
        Me.Text420.TabIndex = 16020
        Me.Text420.Text = "TextBox1"
        Me.Text420.Visible = False
        '
        'Text419
        '
        Me.Text419.Location = New System.Drawing.Point(556, 474)
        Me.Text419.Margin = New System.Windows.Forms.Padding(0)
        Me.Text419.Name = "Text419"
        Me.Text419.Size = New System.Drawing.Size(58, 22)
        Me.Text419.TabIndex = 16019
        Me.Text419.Text = "TextBox1"
        Me.Text419.Visible = False
        '
        'Text418
        '
        Me.Text418.Location = New System.Drawing.Point(548, 466)
        Me.Text418.Margin = New System.Windows.Forms.Padding(0)
        Me.Text418.Name = "Text418"
        Me.Text418.Size = New System.Drawing.Size(58, 22)
        Me.Text418.TabIndex = 16018
        Me.Text418.Text = "TextBox1"
        Me.Text418.Visible = False
        '
        'Text417
        '
        Me.Text417.Location = New System.Drawing.Point(540, 458)
        Me.Text417.Margin = New System.Windows.Forms.Padding(0)
        Me.Text417.Name = "Text417"
        Me.Text417.Size = New System.Drawing.Size(58, 22)
        Me.Text417.TabIndex = 16017
        Me.Text417.Text = "TextBox1"
        Me.Text417.Visible = False
        '
        'Text416
        '
        Me.Text416.Location = New System.Drawing.Point(532, 450)
        Me.Text416.Margin = New System.Windows.Forms.Padding(0)
        Me.Text416.Name = "Text416"
        Me.Text416.Size = New System.Drawing.Size(58, 22)
        Me.Text416.TabIndex = 16016
        Me.Text416.Text = "TextBox1"
        Me.Text416.Visible = False
        '
        'Text415
        '
        Me.Text415.Location = New System.Drawing.Point(524, 442)
        Me.Text415.Margin = New System.Windows.Forms.Padding(0)
        Me.Text415.Name = "Text415"
        Me.Text415.Size = New System.Drawing.Size(58, 22)
        Me.Text415.TabIndex = 16015
        Me.Text415.Text = "TextBox1"
        Me.Text415.Visible = False
        '
        'Text414
        '
        Me.Text414.Location = New System.Drawing.Point(516, 434)
        Me.Text414.Margin = New System.Windows.Forms.Padding(0)
        Me.Text414.Name = "Text414"
        Me.Text414.Size = New System.Drawing.Size(58, 22)
        Me.Text414.TabIndex = 16014
        Me.Text414.Text = "TextBox1"
        Me.Text414.Visible = False
        '
        'Text413
        '
        Me.Text413.Location = New System.Drawing.Point(508, 426)
        Me.Text413.Margin = New System.Windows.Forms.Padding(0)
        Me.Text413.Name = "Text413"
        Me.Text413.Size = New System.Drawing.Size(58, 22)
        Me.Text413.TabIndex = 16013
        Me.Text413.Text = "TextBox1"
        Me.Text413.Visible = False
        '
        'Text412
        '
        Me.Text412.Location = New System.Drawing.Point(500, 418)
        Me.Text412.Margin = New System.Windows.Forms.Padding(0)
        Me.Text412.Name = "Text412"
        Me.Text412.Size = New System.Drawing.Size(58, 22)
        Me.Text412.TabIndex = 16012
        Me.Text412.Text = "TextBox1"
        Me.Text412.Visible = False
        '
        'Text411
        '
        Me.Text411.Location = New System.Drawing.Point(492, 410)
        Me.Text411.Margin = New System.Windows.Forms.Padding(0)
        Me.Text411.Name = "Text411"
        Me.Text411.Size = New System.Drawing.Size(58, 22)
        Me.Text411.TabIndex = 16011
        Me.Text411.Text = "TextBox1"
        Me.Text411.Visible = False
        '
        'Text410
        '
        Me.Text410.Location = New System.Drawing.Point(484, 402)
        Me.Text410.Margin = New System.Windows.Forms.Padding(0)
        Me.Text410.Name = "Text410"
        Me.Text410.Size = New System.Drawing.Size(58, 22)
        Me.Text410.TabIndex = 16010
        Me.Text410.Text = "TextBox1"
        Me.Text410.Visible = False
        '
        'Text49
        '
        Me.Text49.Location = New System.Drawing.Point(476, 394)
        Me.Text49.Margin = New System.Windows.Forms.Padding(0)
        Me.Text49.Name = "Text49"
        Me.Text49.Size = New System.Drawing.Size(58, 22)
        Me.Text49.TabIndex = 16009
        Me.Text49.Text = "TextBox1"
        Me.Text49.Visible = False
        '
        'Text48
        '
        Me.Text48.Location = New System.Drawing.Point(468, 386)
        Me.Text48.Margin = New System.Windows.Forms.Padding(0)
        Me.Text48.Name = "Text48"
        Me.Text48.Size = New System.Drawing.Size(58, 22)
        Me.Text48.TabIndex = 16008
        Me.Text48.Text = "TextBox1"
        Me.Text48.Visible = False
        '
        'Text47
        '
        Me.Text47.Location = New System.Drawing.Point(460, 378)
        Me.Text47.Margin = New System.Windows.Forms.Padding(0)
        Me.Text47.Name = "Text47"
        Me.Text47.Size = New System.Drawing.Size(58, 22)
        Me.Text47.TabIndex = 16007
        Me.Text47.Text = "TextBox1"
        Me.Text47.Visible = False
        '
        'Text46
        '
        Me.Text46.Location = New System.Drawing.Point(452, 370)
        Me.Text46.Margin = New System.Windows.Forms.Padding(0)
        Me.Text46.Name = "Text46"
        Me.Text46.Size = New System.Drawing.Size(58, 22)
        Me.Text46.TabIndex = 16006
        Me.Text46.Text = "TextBox1"
        Me.Text46.Visible = False
        '
        'Text45
        '
        Me.Text45.Location = New System.Drawing.Point(444, 362)
        Me.Text45.Margin = New System.Windows.Forms.Padding(0)
        Me.Text45.Name = "Text45"
        Me.Text45.Size = New System.Drawing.Size(58, 22)
        Me.Text45.TabIndex = 16005
        Me.Text45.Text = "TextBox1"
        Me.Text45.Visible = False
        '
        'Text44
        '
        Me.Text44.Location = New System.Drawing.Point(436, 354)
        Me.Text44.Margin = New System.Windows.Forms.Padding(0)
        Me.Text44.Name = "Text44"
        Me.Text44.Size = New System.Drawing.Size(58, 22)
        Me.Text44.TabIndex = 16004
        Me.Text44.Text = "TextBox1"
        Me.Text44.Visible = False
        '
        'Text43
        '
        Me.Text43.Location = New System.Drawing.Point(428, 346)
        Me.Text43.Margin = New System.Windows.Forms.Padding(0)
        Me.Text43.Name = "Text43"
        Me.Text43.Size = New System.Drawing.Size(58, 22)
        Me.Text43.TabIndex = 16003
        Me.Text43.Text = "TextBox1"
        Me.Text43.Visible = False
        '
        'Text42
        '
        Me.Text42.Location = New System.Drawing.Point(420, 338)
        Me.Text42.Margin = New System.Windows.Forms.Padding(0)
        Me.Text42.Name = "Text42"
        Me.Text42.Size = New System.Drawing.Size(58, 22)
        Me.Text42.TabIndex = 16002
        Me.Text42.Text = "TextBox1"
        Me.Text42.Visible = False
        '
        'Text41
        '
        Me.Text41.Location = New System.Drawing.Point(412, 330)
        Me.Text41.Margin = New System.Windows.Forms.Padding(0)
        Me.Text41.Name = "Text41"
        Me.Text41.Size = New System.Drawing.Size(58, 22)
        Me.Text41.TabIndex = 16001
        Me.Text41.Text = "Text41"
        Me.Text41.Visible = False
        '
        'Text40
        '
        Me.Text40.Location = New System.Drawing.Point(523, 213)
        Me.Text40.Margin = New System.Windows.Forms.Padding(0)
        Me.Text40.Name = "Text40"
        Me.Text40.Size = New System.Drawing.Size(58, 22)
        Me.Text40.TabIndex = 16000
        Me.Text40.Text = "Text40"
        Me.Text40.Visible = False
        '
        'Text340
        '
        Me.Text340.Location = New System.Drawing.Point(724, 642)
        Me.Text340.Margin = New System.Windows.Forms.Padding(0)
        Me.Text340.Name = "Text340"
        Me.Text340.Size = New System.Drawing.Size(59, 22)
        Me.Text340.TabIndex = 15999
        Me.Text340.Text = "TextBox1"
        Me.Text340.Visible = False
        '
        'Text339
        '
        Me.Text339.Location = New System.Drawing.Point(716, 634)
        Me.Text339.Margin = New System.Windows.Forms.Padding(0)
        Me.Text339.Name = "Text339"
        Me.Text339.Size = New System.Drawing.Size(59, 22)
        Me.Text339.TabIndex = 15998
        Me.Text339.Text = "TextBox1"
        Me.Text339.Visible = False
        '
        'Text338
        '
        Me.Text338.Location = New System.Drawing.Point(708, 626)
        Me.Text338.Margin = New System.Windows.Forms.Padding(0)
        Me.Text338.Name = "Text338"
        Me.Text338.Size = New System.Drawing.Size(59, 22)
        Me.Text338.TabIndex = 15997
        Me.Text338.Text = "TextBox1"
        Me.Text338.Visible = False
        '
        'Text337
        '
        Me.Text337.Location = New System.Drawing.Point(700, 618)
        Me.Text337.Margin = New System.Windows.Forms.Padding(0)
        Me.Text337.Name = "Text337"
        Me.Text337.Size = New System.Drawing.Size(59, 22)
        Me.Text337.TabIndex = 15996
        Me.Text337.Text = "TextBox1"
        Me.Text337.Visible = False
        '
        'Text336
        '
        Me.Text336.Location = New System.Drawing.Point(692, 610)
        Me.Text336.Margin = New System.Windows.Forms.Padding(0)
        Me.Text336.Name = "Text336"
        Me.Text336.Size = New System.Drawing.Size(59, 22)
        Me.Text336.TabIndex = 15995
        Me.Text336.Text = "TextBox1"
        Me.Text336.Visible = False
        '
        'Text335
        '
        Me.Text335.Location = New System.Drawing.Point(684, 602)
        Me.Text335.Margin = New System.Windows.Forms.Padding(0)
        Me.Text335.Name = "Text335"
        Me.Text335.Size = New System.Drawing.Size(59, 22)
        Me.Text335.TabIndex = 15994
        Me.Text335.Text = "TextBox1"
        Me.Text335.Visible = False
        '
        'Text334
        '
        Me.Text334.Location = New System.Drawing.Point(676, 594)
        Me.Text334.Margin = New System.Windows.Forms.Padding(0)
        Me.Text334.Name = "Text334"
        Me.Text334.Size = New System.Drawing.Size(59, 22)
        Me.Text334.TabIndex = 15993
        Me.Text334.Text = "TextBox1"
        Me.Text334.Visible = False
        '
        'Text333
        '
        Me.Text333.Location = New System.Drawing.Point(668, 586)
        Me.Text333.Margin = New System.Windows.Forms.Padding(0)
        Me.Text333.Name = "Text333"
        Me.Text333.Size = New System.Drawing.Size(59, 22)
        Me.Text333.TabIndex = 15992
        Me.Text333.Text = "TextBox1"
        Me.Text333.Visible = False
        '
        'Text332
        '
        Me.Text332.Location = New System.Drawing.Point(660, 578)
        Me.Text332.Margin = New System.Windows.Forms.Padding(0)
        Me.Text332.Name = "Text332"
        Me.Text332.Size = New System.Drawing.Size(59, 22)
        Me.Text332.TabIndex = 15991
        Me.Text332.Text = "TextBox1"
        Me.Text332.Visible = False
        '
        'Text331
        '
        Me.Text331.Location = New System.Drawing.Point(652, 570)
        Me.Text331.Margin = New System.Windows.Forms.Padding(0)
        Me.Text331.Name = "Text331"
        Me.Text331.Size = New System.Drawing.Size(59, 22)
        Me.Text331.TabIndex = 15990
        Me.Text331.Text = "TextBox1"
        Me.Text331.Visible = False
        '
        'Text330
        '
        Me.Text330.Location = New System.Drawing.Point(644, 562)
        Me.Text330.Margin = New System.Windows.Forms.Padding(0)
        Me.Text330.Name = "Text330"
        Me.Text330.Size = New System.Drawing.Size(59, 22)
        Me.Text330.TabIndex = 15989
        Me.Text330.Text = "TextBox1"
        Me.Text330.Visible = False
        '
        'Text329
        '
        Me.Text329.Location = New System.Drawing.Point(636, 554)
        Me.Text329.Margin = New System.Windows.Forms.Padding(0)
        Me.Text329.Name = "Text329"
        Me.Text329.Size = New System.Drawing.Size(59, 22)
        Me.Text329.TabIndex = 15988
        Me.Text329.Text = "TextBox1"
        Me.Text329.Visible = False
        '
        'Text328
        '
        Me.Text328.Location = New System.Drawing.Point(628, 546)
        Me.Text328.Margin = New System.Windows.Forms.Padding(0)
        Me.Text328.Name = "Text328"
        Me.Text328.Size = New System.Drawing.Size(59, 22)
        Me.Text328.TabIndex = 15987
        Me.Text328.Text = "TextBox1"
        Me.Text328.Visible = False
        '
        'Text327
        '
        Me.Text327.Location = New System.Drawing.Point(620, 538)
        Me.Text327.Margin = New System.Windows.Forms.Padding(0)
        Me.Text327.Name = "Text327"
        Me.Text327.Size = New System.Drawing.Size(59, 22)
        Me.Text327.TabIndex = 15986
        Me.Text327.Text = "TextBox1"
        Me.Text327.Visible = False
        '
        'Text326
        '
        Me.Text326.Location = New System.Drawing.Point(612, 530)
        Me.Text326.Margin = New System.Windows.Forms.Padding(0)
        Me.Text326.Name = "Text326"
        Me.Text326.Size = New System.Drawing.Size(59, 22)
        Me.Text326.TabIndex = 15985
        Me.Text326.Text = "TextBox1"
        Me.Text326.Visible = False
        '
        'Text325
        '
        Me.Text325.Location = New System.Drawing.Point(604, 522)
        Me.Text325.Margin = New System.Windows.Forms.Padding(0)
        Me.Text325.Name = "Text325"
        Me.Text325.Size = New System.Drawing.Size(59, 22)
        Me.Text325.TabIndex = 15984
        Me.Text325.Text = "TextBox1"
        Me.Text325.Visible = False
        '
        'Text324
        '
        Me.Text324.Location = New System.Drawing.Point(596, 514)
        Me.Text324.Margin = New System.Windows.Forms.Padding(0)
        Me.Text324.Name = "Text324"
        Me.Text324.Size = New System.Drawing.Size(59, 22)
        Me.Text324.TabIndex = 15983
        Me.Text324.Text = "TextBox1"
        Me.Text324.Visible = False
        '
        'Text323
        '
        Me.Text323.Location = New System.Drawing.Point(588, 506)
        Me.Text323.Margin = New System.Windows.Forms.Padding(0)
        Me.Text323.Name = "Text323"
        Me.Text323.Size = New System.Drawing.Size(59, 22)
        Me.Text323.TabIndex = 15982
        Me.Text323.Text = "TextBox1"
        Me.Text323.Visible = False
        '
        'Text322
        '
        Me.Text322.Location = New System.Drawing.Point(580, 498)
        Me.Text322.Margin = New System.Windows.Forms.Padding(0)
        Me.Text322.Name = "Text322"
        Me.Text322.Size = New System.Drawing.Size(59, 22)
        Me.Text322.TabIndex = 15981
        Me.Text322.Text = "TextBox1"
        Me.Text322.Visible = False
        '
        'Text321
        '
        Me.Text321.Location = New System.Drawing.Point(572, 490)
        Me.Text321.Margin = New System.Windows.Forms.Padding(0)
        Me.Text321.Name = "Text321"
        Me.Text321.Size = New System.Drawing.Size(59, 22)
        Me.Text321.TabIndex = 15980
        Me.Text321.Text = "TextBox1"
        Me.Text321.Visible = False
        '
        'Text320
        '
        Me.Text320.Location = New System.Drawing.Point(564, 482)
        Me.Text320.Margin = New System.Windows.Forms.Padding(0)
        Me.Text320.Name = "Text320"
        Me.Text320.Size = New System.Drawing.Size(59, 22)
        Me.Text320.TabIndex = 15979
        Me.Text320.Text = "TextBox1"
        Me.Text320.Visible = False
        '
        'Text319
        '
        Me.Text319.Location = New System.Drawing.Point(556, 474)
        Me.Text319.Margin = New System.Windows.Forms.Padding(0)
        Me.Text319.Name = "Text319"
        Me.Text319.Size = New System.Drawing.Size(59, 22)
        Me.Text319.TabIndex = 15978
        Me.Text319.Text = "TextBox1"
        Me.Text319.Visible = False
        '
        'Text318
        '
        Me.Text318.Location = New System.Drawing.Point(548, 466)
        Me.Text318.Margin = New System.Windows.Forms.Padding(0)
        Me.Text318.Name = "Text318"
        Me.Text318.Size = New System.Drawing.Size(59, 22)
        Me.Text318.TabIndex = 15977
        Me.Text318.Text = "TextBox1"
        Me.Text318.Visible = False
        '
        'Text317
        '
        Me.Text317.Location = New System.Drawing.Point(540, 458)
        Me.Text317.Margin = New System.Windows.Forms.Padding(0)
        Me.Text317.Name = "Text317"
        Me.Text317.Size = New System.Drawing.Size(59, 22)
        Me.Text317.TabIndex = 15976
        Me.Text317.Text = "TextBox1"
        Me.Text317.Visible = False
        '
        'Text316
        '
        Me.Text316.Location = New System.Drawing.Point(532, 450)
        Me.Text316.Margin = New System.Windows.Forms.Padding(0)
        Me.Text316.Name = "Text316"
        Me.Text316.Size = New System.Drawing.Size(59, 22)
        Me.Text316.TabIndex = 15975
        Me.Text316.Text = "TextBox1"
        Me.Text316.Visible = False
        '
        'Text315
        '
        Me.Text315.Location = New System.Drawing.Point(524, 442)

    End Sub
End Class
