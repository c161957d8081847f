Partial Class ExpPkStm2
    Inherits System.Windows.Forms.Form

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(682, 690)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(56, 22)
        Me.Text144.TabIndex = 14863
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(674, 682)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(56, 22)
        Me.Text143.TabIndex = 14862
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(666, 674)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(56, 22)
        Me.Text142.TabIndex = 14861
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(658, 666)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(56, 22)
        Me.Text141.TabIndex = 14860
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(650, 658)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(56, 22)
        Me.Text140.TabIndex = 14859
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(642, 650)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(56, 22)
        Me.Text139.TabIndex = 14858
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(634, 642)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(56, 22)
        Me.Text138.TabIndex = 14857
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(626, 634)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(56, 22)
        Me.Text137.TabIndex = 14856
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(618, 626)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(56, 22)
        Me.Text136.TabIndex = 14855
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(610, 618)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(56, 22)
        Me.Text135.TabIndex = 14854
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(602, 610)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(56, 22)
        Me.Text134.TabIndex = 14853
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(594, 602)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(56, 22)
        Me.Text133.TabIndex = 14852
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(586, 594)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(56, 22)
        Me.Text132.TabIndex = 14851
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(578, 586)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(56, 22)
        Me.Text131.TabIndex = 14850
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(570, 578)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(56, 22)
        Me.Text130.TabIndex = 14849
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(562, 570)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(56, 22)
        Me.Text129.TabIndex = 14848
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(554, 562)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(56, 22)
        Me.Text128.TabIndex = 14847
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(546, 554)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(56, 22)
        Me.Text127.TabIndex = 14846
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(538, 546)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(56, 22)
        Me.Text126.TabIndex = 14845
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(530, 538)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(56, 22)
        Me.Text125.TabIndex = 14844
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(522, 530)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(56, 22)
        Me.Text124.TabIndex = 14843
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(514, 522)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(56, 22)
        Me.Text123.TabIndex = 14842
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(506, 514)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(56, 22)
        Me.Text122.TabIndex = 14841
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(498, 506)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(56, 22)
        Me.Text121.TabIndex = 14840
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(490, 498)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(56, 22)
        Me.Text120.TabIndex = 14839
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(482, 490)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(56, 22)
        Me.Text119.TabIndex = 14838
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(474, 482)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(56, 22)
        Me.Text118.TabIndex = 14837
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(466, 474)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(56, 22)
        Me.Text117.TabIndex = 14836
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(458, 466)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(56, 22)
        Me.Text116.TabIndex = 14835
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(450, 458)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(56, 22)
        Me.Text115.TabIndex = 14834
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(442, 450)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(56, 22)
        Me.Text114.TabIndex = 14833
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(434, 442)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(56, 22)
        Me.Text113.TabIndex = 14832
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(426, 434)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(56, 22)
        Me.Text112.TabIndex = 14831
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(418, 426)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(56, 22)
        Me.Text111.TabIndex = 14830
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(410, 418)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(56, 22)
        Me.Text110.TabIndex = 14829
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(402, 410)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(56, 22)
        Me.Text19.TabIndex = 14828
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(394, 402)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(56, 22)
        Me.Text18.TabIndex = 14827
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(386, 394)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(56, 22)
        Me.Text17.TabIndex = 14826
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(378, 386)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(56, 22)
        Me.Text16.TabIndex = 14825
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(370, 378)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(56, 22)
        Me.Text15.TabIndex = 14824
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(362, 370)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(56, 22)
        Me.Text14.TabIndex = 14823
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(354, 362)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(56, 22)
        Me.Text13.TabIndex = 14822
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(402, 407)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 15269
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(442, 447)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(41, 12)
        Me.Label113.TabIndex = 15274
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(394, 399)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 15268
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(386, 391)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 15267
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(378, 383)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 15266
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(362, 367)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 15264
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(354, 359)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 15263
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(346, 351)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 15262
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(443, -3)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 15261
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(569, 580)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 18)
        Me.Cmd08.TabIndex = 15260
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'CmdOdQtSt3
        '
        Me.CmdOdQtSt3.Location = New System.Drawing.Point(349, 365)
        Me.CmdOdQtSt3.Name = "CmdOdQtSt3"
        Me.CmdOdQtSt3.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt3.TabIndex = 15259
        Me.CmdOdQtSt3.Text = "Button1"
        Me.CmdOdQtSt3.UseVisualStyleBackColor = True
        Me.CmdOdQtSt3.Visible = False
        '
        'CmdOdQtSt2
        '
        Me.CmdOdQtSt2.Location = New System.Drawing.Point(341, 357)
        Me.CmdOdQtSt2.Name = "CmdOdQtSt2"
        Me.CmdOdQtSt2.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt2.TabIndex = 15258
        Me.CmdOdQtSt2.Text = "Button1"
        Me.CmdOdQtSt2.UseVisualStyleBackColor = True
        Me.CmdOdQtSt2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(370, 375)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 15265
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'CmdOdQtSt1
        '
        Me.CmdOdQtSt1.Location = New System.Drawing.Point(333, 349)
        Me.CmdOdQtSt1.Name = "CmdOdQtSt1"
        Me.CmdOdQtSt1.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt1.TabIndex = 15257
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
        Me.FramIndex.Location = New System.Drawing.Point(600, 54)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 15255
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
        Me.OptIndex4.Size = New System.Drawing.Size(95, 16)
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
        Me.OptIndex3.Size = New System.Drawing.Size(95, 16)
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
        Me.OptIndex2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptIndex1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptIndex0.Size = New System.Drawing.Size(77, 16)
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
        Me.FramDci.Location = New System.Drawing.Point(505, 46)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 53)
        Me.FramDci.TabIndex = 15254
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
        Me.OptDci5.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci4.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci3.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptDci0.Size = New System.Drawing.Size(65, 16)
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
        Me.FramNbr.Location = New System.Drawing.Point(507, 105)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 15256
        Me.FramNbr.TabStop = False
        Me.FramNbr.Text = "FramNbr"
        '
        'OptNbr21
        '
        Me.OptNbr21.AutoSize = True
        Me.OptNbr21.Location = New System.Drawing.Point(51, 57)
        Me.OptNbr21.Margin = New System.Windows.Forms.Padding(0)
        Me.OptNbr21.Name = "OptNbr21"
        Me.OptNbr21.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr18.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr20.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr19.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr17.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr16.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr15.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr14.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr13.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr12.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr11.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr10.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr9.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr8.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr7.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr6.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr5.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr4.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr3.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr2.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr1.Size = New System.Drawing.Size(95, 16)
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
        Me.OptNbr0.Size = New System.Drawing.Size(65, 16)
        Me.OptNbr0.TabIndex = 0
        Me.OptNbr0.TabStop = True
        Me.OptNbr0.Text = "OptNbr0"
        Me.OptNbr0.UseVisualStyleBackColor = True
        Me.OptNbr0.Visible = False
        '
        'CmdAray3
        '
        Me.CmdAray3.Location = New System.Drawing.Point(360, 367)
        Me.CmdAray3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray3.Name = "CmdAray3"
        Me.CmdAray3.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray3.TabIndex = 15784
        Me.CmdAray3.TabStop = False
        Me.CmdAray3.Text = "Button1"
        Me.CmdAray3.UseVisualStyleBackColor = True
        Me.CmdAray3.Visible = False
        '
        'CmdMore
        '
        Me.CmdMore.Location = New System.Drawing.Point(320, 251)
        Me.CmdMore.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMore.Name = "CmdMore"
        Me.CmdMore.Size = New System.Drawing.Size(49, 24)
        Me.CmdMore.TabIndex = 15687
        Me.CmdMore.Text = "CmdMore"
        Me.CmdMore.UseVisualStyleBackColor = True
        Me.CmdMore.Visible = False
        '
        'Text730
        '
        Me.Text730.Location = New System.Drawing.Point(633, 640)
        Me.Text730.Margin = New System.Windows.Forms.Padding(0)
        Me.Text730.Name = "Text730"
        Me.Text730.Size = New System.Drawing.Size(58, 22)
        Me.Text730.TabIndex = 15686
        Me.Text730.Text = "TextBox1"
        Me.Text730.Visible = False
        '
        'Text729
        '
        Me.Text729.Location = New System.Drawing.Point(625, 632)
        Me.Text729.Margin = New System.Windows.Forms.Padding(0)
        Me.Text729.Name = "Text729"
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 15685
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(617, 624)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 15684
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(609, 616)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 15683
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(601, 608)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 15682
        Me.Text726.Text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(593, 600)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 15681
        Me.Text725.Text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(585, 592)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 15680
        Me.Text724.Text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(577, 584)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 15679
        Me.Text723.Text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(569, 576)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 15678
        Me.Text722.Text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(561, 568)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 15677
        Me.Text721.Text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(98, 442)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 15676
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(553, 560)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 15675
        Me.Text821.Text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(545, 552)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 15674
        Me.Text820.Text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(537, 544)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 15673
        Me.Text819.Text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(529, 536)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 15672
        Me.Text818.Text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(521, 528)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 15671
        Me.Text817.Text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(513, 520)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 15670
        Me.Text816.Text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(505, 512)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 15669
        Me.Text815.Text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(497, 504)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 15668
        Me.Text814.Text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(489, 496)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 15667
        Me.Text813.Text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(481, 488)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 15666
        Me.Text611.Text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(473, 480)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 15665
        Me.Text812.Text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(465, 472)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 15664
        Me.Text811.Text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(457, 464)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 15663
        Me.Text810.Text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(449, 456)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 15662
        Me.Text89.Text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(441, 448)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 15661
        Me.Text88.Text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(433, 440)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 15660
        Me.Text87.Text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(425, 432)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 15659
        Me.Text86.Text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(233, 96)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 15658
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(348, 360)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 15657
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(340, 352)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 15656
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(298, 225)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 15655
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(417, 424)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 15654
        Me.Text620.Text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(409, 416)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 15653
        Me.Text619.Text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(401, 408)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 15652
        Me.Text618.Text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(393, 400)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 15651
        Me.Text617.Text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(385, 392)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 15650
        Me.Text616.Text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(377, 384)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 15649
        Me.Text615.Text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(369, 376)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
        Me.Text614.Name = "Text614"
        Me.Text614.Size = New System.Drawing.Size(58, 22)
        Me.Text614.TabIndex = 15648
        Me.Text614.Text = "TextBox1"
        Me.Text614.Visible = False
        '
        'Text613
        '
        Me.Text613.Location = New System.Drawing.Point(361, 368)
        Me.Text613.Margin = New System.Windows.Forms.Padding(0)
        Me.Text613.Name = "Text613"
        Me.Text613.Size = New System.Drawing.Size(58, 22)
        Me.Text613.TabIndex = 15647
        Me.Text613.Text = "TextBox1"
        Me.Text613.Visible = False
        '
        'Text612
        '
        Me.Text612.Location = New System.Drawing.Point(353, 360)
        Me.Text612.Margin = New System.Windows.Forms.Padding(0)
        Me.Text612.Name = "Text612"
        Me.Text612.Size = New System.Drawing.Size(58, 22)
        Me.Text612.TabIndex = 15646
        Me.Text612.Text = "TextBox1"
        Me.Text612.Visible = False
        '
        'TextB611
        '
        Me.TextB611.Location = New System.Drawing.Point(345, 352)
        Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
        Me.TextB611.Name = "TextB611"
        Me.TextB611.Size = New System.Drawing.Size(58, 22)
        Me.TextB611.TabIndex = 15645
        Me.TextB611.Text = "TextBox1"
        Me.TextB611.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(506, -7)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 58)
        Me.FramKind.TabIndex = 15253
        Me.FramKind.TabStop = False
        Me.FramKind.Text = "FramKind"
        Me.FramKind.Visible = False
        '
        'Optkind4
        '
        Me.Optkind4.AutoSize = True
        Me.Optkind4.Location = New System.Drawing.Point(-6, 31)
        Me.Optkind4.Margin = New System.Windows.Forms.Padding(0)
        Me.Optkind4.Name = "Optkind4"
        Me.Optkind4.Size = New System.Drawing.Size(95, 16)
        Me.Optkind4.TabIndex = 4
        Me.Optkind4.TabStop = True
        Me.Optkind4.Text = "RadioButton1"
        Me.Optkind4.UseVisualStyleBackColor = True
        Me.Optkind4.Visible = False
        '
        'OptKind3
        '
        Me.OptKind3.AutoSize = True
        Me.OptKind3.Location = New System.Drawing.Point(-6, 30)
        Me.OptKind3.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind3.Name = "OptKind3"
        Me.OptKind3.Size = New System.Drawing.Size(95, 16)
        Me.OptKind3.TabIndex = 3
        Me.OptKind3.TabStop = True
        Me.OptKind3.Text = "RadioButton1"
        Me.OptKind3.UseVisualStyleBackColor = True
        Me.OptKind3.Visible = False
        '
        'OptKind2
        '
        Me.OptKind2.AutoSize = True
        Me.OptKind2.Location = New System.Drawing.Point(-6, 31)
        Me.OptKind2.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind2.Name = "OptKind2"
        Me.OptKind2.Size = New System.Drawing.Size(95, 16)
        Me.OptKind2.TabIndex = 2
        Me.OptKind2.TabStop = True
        Me.OptKind2.Text = "RadioButton1"
        Me.OptKind2.UseVisualStyleBackColor = True
        Me.OptKind2.Visible = False
        '
        'OptKind1
        '
        Me.OptKind1.AutoSize = True
        Me.OptKind1.Location = New System.Drawing.Point(-6, 34)
        Me.OptKind1.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind1.Name = "OptKind1"
        Me.OptKind1.Size = New System.Drawing.Size(95, 16)
        Me.OptKind1.TabIndex = 1
        Me.OptKind1.TabStop = True
        Me.OptKind1.Text = "RadioButton1"
        Me.OptKind1.UseVisualStyleBackColor = True
        Me.OptKind1.Visible = False
        '
        'OptKind0
        '
        Me.OptKind0.AutoSize = True
        Me.OptKind0.Location = New System.Drawing.Point(15, 9)
        Me.OptKind0.Margin = New System.Windows.Forms.Padding(0)
        Me.OptKind0.Name = "OptKind0"
        Me.OptKind0.Size = New System.Drawing.Size(71, 16)
        Me.OptKind0.TabIndex = 0
        Me.OptKind0.TabStop = True
        Me.OptKind0.Text = "OptKind0"
        Me.OptKind0.UseVisualStyleBackColor = True
        Me.OptKind0.Visible = False
        '
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(40, 47)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr5.TabIndex = 15252
        Me.TxtNbr5.Text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(32, 39)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr4.TabIndex = 15251
        Me.TxtNbr4.Text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(24, 31)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr3.TabIndex = 15250
        Me.TxtNbr3.Text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(16, 23)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr2.TabIndex = 15249
        Me.TxtNbr2.Text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(8, 15)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr1.TabIndex = 15248
        Me.TxtNbr1.Text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'Cmd120
        '
        Me.Cmd120.Location = New System.Drawing.Point(561, 572)
        Me.Cmd120.Name = "Cmd120"
        Me.Cmd120.Size = New System.Drawing.Size(59, 18)
        Me.Cmd120.TabIndex = 15247
        Me.Cmd120.Text = "Button1"
        Me.Cmd120.UseVisualStyleBackColor = True
        Me.Cmd120.Visible = False
        '
        'Cmd119
        '
        Me.Cmd119.Location = New System.Drawing.Point(553, 564)
        Me.Cmd119.Name = "Cmd119"
        Me.Cmd119.Size = New System.Drawing.Size(59, 18)
        Me.Cmd119.TabIndex = 15246
        Me.Cmd119.Text = "Button1"
        Me.Cmd119.UseVisualStyleBackColor = True
        Me.Cmd119.Visible = False
        '
        'Cmd118
        '
        Me.Cmd118.Location = New System.Drawing.Point(545, 556)
        Me.Cmd118.Name = "Cmd118"
        Me.Cmd118.Size = New System.Drawing.Size(59, 18)
        Me.Cmd118.TabIndex = 15245
        Me.Cmd118.Text = "Button1"
        Me.Cmd118.UseVisualStyleBackColor = True
        Me.Cmd118.Visible = False
        '
        'Cmd117
        '
        Me.Cmd117.Location = New System.Drawing.Point(537, 548)
        Me.Cmd117.Name = "Cmd117"
        Me.Cmd117.Size = New System.Drawing.Size(59, 18)
        Me.Cmd117.TabIndex = 15244
        Me.Cmd117.Text = "Button1"
        Me.Cmd117.UseVisualStyleBackColor = True
        Me.Cmd117.Visible = False
        '
        'Cmd116
        '
        Me.Cmd116.Location = New System.Drawing.Point(529, 540)
        Me.Cmd116.Name = "Cmd116"
        Me.Cmd116.Size = New System.Drawing.Size(59, 18)
        Me.Cmd116.TabIndex = 15243
        Me.Cmd116.Text = "Button1"
        Me.Cmd116.UseVisualStyleBackColor = True
        Me.Cmd116.Visible = False
        '
        'Cmd115
        '
        Me.Cmd115.Location = New System.Drawing.Point(521, 532)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 15242
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(513, 524)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 15241
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(505, 516)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 15240
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(497, 508)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 15239
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(489, 500)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 15238
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(481, 492)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 15237
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(473, 484)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 15236
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(465, 476)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 15235
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(457, 468)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 15234
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(449, 460)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 15233
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(441, 452)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 15232
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(433, 444)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 15231
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(425, 436)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 15230
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(417, 428)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 15229
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(409, 420)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 15228
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(401, 412)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 15227
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(393, 404)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 15226
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(385, 396)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 15225
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(377, 388)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 15224
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(369, 380)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 15223
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(361, 372)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 15222
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(353, 364)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 15221
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(345, 356)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 15220
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(337, 348)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 15219
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(362, 380)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 15218
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(354, 372)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
    End Sub
End Class
