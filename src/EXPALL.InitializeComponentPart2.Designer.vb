Partial Class EXPALL
    Inherits System.Windows.Forms.Form

    'NOTE: 다음 프로시저는 Windows Form 디자이너에 필요합니다.
    '수정하려면 Windows Form 디자이너를 사용하십시오.  
    '코드 편집기를 사용하여 수정하지 마십시오.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'CmdCstmA5
        '
        Me.CmdCstmA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA5.TabIndex = 83
        Me.CmdCstmA5.TabStop = False
        Me.CmdCstmA5.Text = "Button1"
        Me.CmdCstmA5.UseVisualStyleBackColor = True
        Me.CmdCstmA5.Visible = False
        '
        'CmdCstmA6
        '
        Me.CmdCstmA6.Location = New System.Drawing.Point(224, 224)
        Me.CmdCstmA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA6.Name = "CmdCstmA6"
        Me.CmdCstmA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA6.TabIndex = 84
        Me.CmdCstmA6.TabStop = False
        Me.CmdCstmA6.Text = "Button1"
        Me.CmdCstmA6.UseVisualStyleBackColor = True
        Me.CmdCstmA6.Visible = False
        '
        'CmdCstmA7
        '
        Me.CmdCstmA7.Location = New System.Drawing.Point(232, 232)
        Me.CmdCstmA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA7.Name = "CmdCstmA7"
        Me.CmdCstmA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA7.TabIndex = 85
        Me.CmdCstmA7.TabStop = False
        Me.CmdCstmA7.Text = "Button1"
        Me.CmdCstmA7.UseVisualStyleBackColor = True
        Me.CmdCstmA7.Visible = False
        '
        'CmdCstmA8
        '
        Me.CmdCstmA8.Location = New System.Drawing.Point(240, 240)
        Me.CmdCstmA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA8.Name = "CmdCstmA8"
        Me.CmdCstmA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA8.TabIndex = 86
        Me.CmdCstmA8.TabStop = False
        Me.CmdCstmA8.Text = "Button1"
        Me.CmdCstmA8.UseVisualStyleBackColor = True
        Me.CmdCstmA8.Visible = False
        '
        'CmdCstmA9
        '
        Me.CmdCstmA9.Location = New System.Drawing.Point(248, 248)
        Me.CmdCstmA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA9.Name = "CmdCstmA9"
        Me.CmdCstmA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA9.TabIndex = 87
        Me.CmdCstmA9.TabStop = False
        Me.CmdCstmA9.Text = "Button1"
        Me.CmdCstmA9.UseVisualStyleBackColor = True
        Me.CmdCstmA9.Visible = False
        '
        'CmdCstmA10
        '
        Me.CmdCstmA10.Location = New System.Drawing.Point(256, 256)
        Me.CmdCstmA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA10.Name = "CmdCstmA10"
        Me.CmdCstmA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA10.TabIndex = 88
        Me.CmdCstmA10.TabStop = False
        Me.CmdCstmA10.Text = "Button1"
        Me.CmdCstmA10.UseVisualStyleBackColor = True
        Me.CmdCstmA10.Visible = False
        '
        'CmdCstmA11
        '
        Me.CmdCstmA11.Location = New System.Drawing.Point(264, 264)
        Me.CmdCstmA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA11.Name = "CmdCstmA11"
        Me.CmdCstmA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA11.TabIndex = 89
        Me.CmdCstmA11.TabStop = False
        Me.CmdCstmA11.Text = "Button1"
        Me.CmdCstmA11.UseVisualStyleBackColor = True
        Me.CmdCstmA11.Visible = False
        '
        'CmdCstmA12
        '
        Me.CmdCstmA12.Location = New System.Drawing.Point(272, 272)
        Me.CmdCstmA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA12.Name = "CmdCstmA12"
        Me.CmdCstmA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA12.TabIndex = 90
        Me.CmdCstmA12.TabStop = False
        Me.CmdCstmA12.Text = "Button1"
        Me.CmdCstmA12.UseVisualStyleBackColor = True
        Me.CmdCstmA12.Visible = False
        '
        'CmdCstmA13
        '
        Me.CmdCstmA13.Location = New System.Drawing.Point(280, 280)
        Me.CmdCstmA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA13.Name = "CmdCstmA13"
        Me.CmdCstmA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA13.TabIndex = 91
        Me.CmdCstmA13.TabStop = False
        Me.CmdCstmA13.Text = "Button1"
        Me.CmdCstmA13.UseVisualStyleBackColor = True
        Me.CmdCstmA13.Visible = False
        '
        'CmdCstmA14
        '
        Me.CmdCstmA14.Location = New System.Drawing.Point(288, 288)
        Me.CmdCstmA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA14.Name = "CmdCstmA14"
        Me.CmdCstmA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA14.TabIndex = 92
        Me.CmdCstmA14.TabStop = False
        Me.CmdCstmA14.Text = "Button1"
        Me.CmdCstmA14.UseVisualStyleBackColor = True
        Me.CmdCstmA14.Visible = False
        '
        'CmdCstmA15
        '
        Me.CmdCstmA15.Location = New System.Drawing.Point(296, 296)
        Me.CmdCstmA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCstmA15.Name = "CmdCstmA15"
        Me.CmdCstmA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdCstmA15.TabIndex = 93
        Me.CmdCstmA15.TabStop = False
        Me.CmdCstmA15.Text = "Button1"
        Me.CmdCstmA15.UseVisualStyleBackColor = True
        Me.CmdCstmA15.Visible = False
        '
        'CmdCntyA0
        '
        Me.CmdCntyA0.Location = New System.Drawing.Point(80, 416)
        Me.CmdCntyA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA0.Name = "CmdCntyA0"
        Me.CmdCntyA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA0.TabIndex = 94
        Me.CmdCntyA0.TabStop = False
        Me.CmdCntyA0.Text = "CmdCntyA0"
        Me.CmdCntyA0.UseVisualStyleBackColor = True
        Me.CmdCntyA0.Visible = False
        '
        'CmdCntyA1
        '
        Me.CmdCntyA1.Location = New System.Drawing.Point(304, 304)
        Me.CmdCntyA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA1.Name = "CmdCntyA1"
        Me.CmdCntyA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA1.TabIndex = 95
        Me.CmdCntyA1.TabStop = False
        Me.CmdCntyA1.Text = "Button1"
        Me.CmdCntyA1.UseVisualStyleBackColor = True
        Me.CmdCntyA1.Visible = False
        '
        'CmdCntyA2
        '
        Me.CmdCntyA2.Location = New System.Drawing.Point(312, 312)
        Me.CmdCntyA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA2.Name = "CmdCntyA2"
        Me.CmdCntyA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA2.TabIndex = 96
        Me.CmdCntyA2.TabStop = False
        Me.CmdCntyA2.Text = "Button1"
        Me.CmdCntyA2.UseVisualStyleBackColor = True
        Me.CmdCntyA2.Visible = False
        '
        'CmdCntyA3
        '
        Me.CmdCntyA3.Location = New System.Drawing.Point(320, 320)
        Me.CmdCntyA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA3.Name = "CmdCntyA3"
        Me.CmdCntyA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA3.TabIndex = 97
        Me.CmdCntyA3.TabStop = False
        Me.CmdCntyA3.Text = "Button1"
        Me.CmdCntyA3.UseVisualStyleBackColor = True
        Me.CmdCntyA3.Visible = False
        '
        'CmdCntyA4
        '
        Me.CmdCntyA4.Location = New System.Drawing.Point(328, 328)
        Me.CmdCntyA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA4.Name = "CmdCntyA4"
        Me.CmdCntyA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA4.TabIndex = 98
        Me.CmdCntyA4.TabStop = False
        Me.CmdCntyA4.Text = "Button1"
        Me.CmdCntyA4.UseVisualStyleBackColor = True
        Me.CmdCntyA4.Visible = False
        '
        'CmdCntyA5
        '
        Me.CmdCntyA5.Location = New System.Drawing.Point(336, 336)
        Me.CmdCntyA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA5.Name = "CmdCntyA5"
        Me.CmdCntyA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA5.TabIndex = 99
        Me.CmdCntyA5.TabStop = False
        Me.CmdCntyA5.Text = "Button1"
        Me.CmdCntyA5.UseVisualStyleBackColor = True
        Me.CmdCntyA5.Visible = False
        '
        'CmdCntyA6
        '
        Me.CmdCntyA6.Location = New System.Drawing.Point(344, 344)
        Me.CmdCntyA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA6.Name = "CmdCntyA6"
        Me.CmdCntyA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA6.TabIndex = 100
        Me.CmdCntyA6.TabStop = False
        Me.CmdCntyA6.Text = "Button1"
        Me.CmdCntyA6.UseVisualStyleBackColor = True
        Me.CmdCntyA6.Visible = False
        '
        'CmdCntyA7
        '
        Me.CmdCntyA7.Location = New System.Drawing.Point(352, 352)
        Me.CmdCntyA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA7.Name = "CmdCntyA7"
        Me.CmdCntyA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA7.TabIndex = 101
        Me.CmdCntyA7.TabStop = False
        Me.CmdCntyA7.Text = "Button1"
        Me.CmdCntyA7.UseVisualStyleBackColor = True
        Me.CmdCntyA7.Visible = False
        '
        'CmdCntyA8
        '
        Me.CmdCntyA8.Location = New System.Drawing.Point(360, 360)
        Me.CmdCntyA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA8.Name = "CmdCntyA8"
        Me.CmdCntyA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA8.TabIndex = 102
        Me.CmdCntyA8.TabStop = False
        Me.CmdCntyA8.Text = "Button1"
        Me.CmdCntyA8.UseVisualStyleBackColor = True
        Me.CmdCntyA8.Visible = False
        '
        'CmdCntyA9
        '
        Me.CmdCntyA9.Location = New System.Drawing.Point(368, 368)
        Me.CmdCntyA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA9.Name = "CmdCntyA9"
        Me.CmdCntyA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA9.TabIndex = 103
        Me.CmdCntyA9.TabStop = False
        Me.CmdCntyA9.Text = "Button1"
        Me.CmdCntyA9.UseVisualStyleBackColor = True
        Me.CmdCntyA9.Visible = False
        '
        'CmdCntyA10
        '
        Me.CmdCntyA10.Location = New System.Drawing.Point(376, 376)
        Me.CmdCntyA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA10.Name = "CmdCntyA10"
        Me.CmdCntyA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA10.TabIndex = 104
        Me.CmdCntyA10.TabStop = False
        Me.CmdCntyA10.Text = "Button1"
        Me.CmdCntyA10.UseVisualStyleBackColor = True
        Me.CmdCntyA10.Visible = False
        '
        'CmdCntyA11
        '
        Me.CmdCntyA11.Location = New System.Drawing.Point(384, 384)
        Me.CmdCntyA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA11.Name = "CmdCntyA11"
        Me.CmdCntyA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA11.TabIndex = 105
        Me.CmdCntyA11.TabStop = False
        Me.CmdCntyA11.Text = "Button1"
        Me.CmdCntyA11.UseVisualStyleBackColor = True
        Me.CmdCntyA11.Visible = False
        '
        'CmdCntyA13
        '
        Me.CmdCntyA13.Location = New System.Drawing.Point(392, 392)
        Me.CmdCntyA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA13.Name = "CmdCntyA13"
        Me.CmdCntyA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA13.TabIndex = 106
        Me.CmdCntyA13.TabStop = False
        Me.CmdCntyA13.Text = "Button1"
        Me.CmdCntyA13.UseVisualStyleBackColor = True
        Me.CmdCntyA13.Visible = False
        '
        'CmdCntyA14
        '
        Me.CmdCntyA14.Location = New System.Drawing.Point(400, 400)
        Me.CmdCntyA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA14.Name = "CmdCntyA14"
        Me.CmdCntyA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA14.TabIndex = 107
        Me.CmdCntyA14.TabStop = False
        Me.CmdCntyA14.Text = "Button1"
        Me.CmdCntyA14.UseVisualStyleBackColor = True
        Me.CmdCntyA14.Visible = False
        '
        'CmdCntyA15
        '
        Me.CmdCntyA15.Location = New System.Drawing.Point(408, 408)
        Me.CmdCntyA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA15.Name = "CmdCntyA15"
        Me.CmdCntyA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA15.TabIndex = 108
        Me.CmdCntyA15.TabStop = False
        Me.CmdCntyA15.Text = "Button1"
        Me.CmdCntyA15.UseVisualStyleBackColor = True
        Me.CmdCntyA15.Visible = False
        '
        'CmdAllA0
        '
        Me.CmdAllA0.Location = New System.Drawing.Point(82, 442)
        Me.CmdAllA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA0.Name = "CmdAllA0"
        Me.CmdAllA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA0.TabIndex = 109
        Me.CmdAllA0.TabStop = False
        Me.CmdAllA0.Text = "CmdAllA0"
        Me.CmdAllA0.UseVisualStyleBackColor = True
        Me.CmdAllA0.Visible = False
        '
        'CmdAllA1
        '
        Me.CmdAllA1.Location = New System.Drawing.Point(416, 416)
        Me.CmdAllA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA1.Name = "CmdAllA1"
        Me.CmdAllA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA1.TabIndex = 110
        Me.CmdAllA1.TabStop = False
        Me.CmdAllA1.Text = "Button1"
        Me.CmdAllA1.UseVisualStyleBackColor = True
        Me.CmdAllA1.Visible = False
        '
        'CmdAllA2
        '
        Me.CmdAllA2.Location = New System.Drawing.Point(424, 424)
        Me.CmdAllA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA2.Name = "CmdAllA2"
        Me.CmdAllA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA2.TabIndex = 111
        Me.CmdAllA2.TabStop = False
        Me.CmdAllA2.Text = "Button1"
        Me.CmdAllA2.UseVisualStyleBackColor = True
        Me.CmdAllA2.Visible = False
        '
        'CmdAllA3
        '
        Me.CmdAllA3.Location = New System.Drawing.Point(432, 432)
        Me.CmdAllA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA3.Name = "CmdAllA3"
        Me.CmdAllA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA3.TabIndex = 112
        Me.CmdAllA3.TabStop = False
        Me.CmdAllA3.Text = "Button1"
        Me.CmdAllA3.UseVisualStyleBackColor = True
        Me.CmdAllA3.Visible = False
        '
        'CmdAllA4
        '
        Me.CmdAllA4.Location = New System.Drawing.Point(440, 440)
        Me.CmdAllA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA4.Name = "CmdAllA4"
        Me.CmdAllA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA4.TabIndex = 113
        Me.CmdAllA4.TabStop = False
        Me.CmdAllA4.Text = "Button1"
        Me.CmdAllA4.UseVisualStyleBackColor = True
        Me.CmdAllA4.Visible = False
        '
        'CmdAllA5
        '
        Me.CmdAllA5.Location = New System.Drawing.Point(448, 448)
        Me.CmdAllA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA5.Name = "CmdAllA5"
        Me.CmdAllA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA5.TabIndex = 114
        Me.CmdAllA5.TabStop = False
        Me.CmdAllA5.Text = "Button1"
        Me.CmdAllA5.UseVisualStyleBackColor = True
        Me.CmdAllA5.Visible = False
        '
        'CmdAllA6
        '
        Me.CmdAllA6.Location = New System.Drawing.Point(456, 456)
        Me.CmdAllA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA6.Name = "CmdAllA6"
        Me.CmdAllA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA6.TabIndex = 115
        Me.CmdAllA6.TabStop = False
        Me.CmdAllA6.Text = "Button1"
        Me.CmdAllA6.UseVisualStyleBackColor = True
        Me.CmdAllA6.Visible = False
        '
        'CmdAllA7
        '
        Me.CmdAllA7.Location = New System.Drawing.Point(464, 464)
        Me.CmdAllA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA7.Name = "CmdAllA7"
        Me.CmdAllA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA7.TabIndex = 116
        Me.CmdAllA7.TabStop = False
        Me.CmdAllA7.Text = "Button1"
        Me.CmdAllA7.UseVisualStyleBackColor = True
        Me.CmdAllA7.Visible = False
        '
        'CmdAllA8
        '
        Me.CmdAllA8.Location = New System.Drawing.Point(472, 472)
        Me.CmdAllA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA8.Name = "CmdAllA8"
        Me.CmdAllA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA8.TabIndex = 117
        Me.CmdAllA8.TabStop = False
        Me.CmdAllA8.Text = "Button1"
        Me.CmdAllA8.UseVisualStyleBackColor = True
        Me.CmdAllA8.Visible = False
        '
        'CmdAllA9
        '
        Me.CmdAllA9.Location = New System.Drawing.Point(480, 480)
        Me.CmdAllA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA9.Name = "CmdAllA9"
        Me.CmdAllA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA9.TabIndex = 118
        Me.CmdAllA9.TabStop = False
        Me.CmdAllA9.Text = "Button1"
        Me.CmdAllA9.UseVisualStyleBackColor = True
        Me.CmdAllA9.Visible = False
        '
        'CmdAllA10
        '
        Me.CmdAllA10.Location = New System.Drawing.Point(488, 488)
        Me.CmdAllA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA10.Name = "CmdAllA10"
        Me.CmdAllA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA10.TabIndex = 119
        Me.CmdAllA10.TabStop = False
        Me.CmdAllA10.Text = "Button1"
        Me.CmdAllA10.UseVisualStyleBackColor = True
        Me.CmdAllA10.Visible = False
        '
        'CmdAllA11
        '
        Me.CmdAllA11.Location = New System.Drawing.Point(496, 496)
        Me.CmdAllA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA11.Name = "CmdAllA11"
        Me.CmdAllA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA11.TabIndex = 120
        Me.CmdAllA11.TabStop = False
        Me.CmdAllA11.Text = "Button1"
        Me.CmdAllA11.UseVisualStyleBackColor = True
        Me.CmdAllA11.Visible = False
        '
        'CmdAllA12
        '
        Me.CmdAllA12.Location = New System.Drawing.Point(504, 504)
        Me.CmdAllA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA12.Name = "CmdAllA12"
        Me.CmdAllA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA12.TabIndex = 121
        Me.CmdAllA12.TabStop = False
        Me.CmdAllA12.Text = "Button1"
        Me.CmdAllA12.UseVisualStyleBackColor = True
        Me.CmdAllA12.Visible = False
        '
        'CmdAllA13
        '
        Me.CmdAllA13.Location = New System.Drawing.Point(512, 512)
        Me.CmdAllA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA13.Name = "CmdAllA13"
        Me.CmdAllA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA13.TabIndex = 122
        Me.CmdAllA13.TabStop = False
        Me.CmdAllA13.Text = "Button1"
        Me.CmdAllA13.UseVisualStyleBackColor = True
        Me.CmdAllA13.Visible = False
        '
        'CmdAllA14
        '
        Me.CmdAllA14.Location = New System.Drawing.Point(520, 520)
        Me.CmdAllA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA14.Name = "CmdAllA14"
        Me.CmdAllA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA14.TabIndex = 123
        Me.CmdAllA14.TabStop = False
        Me.CmdAllA14.Text = "Button1"
        Me.CmdAllA14.UseVisualStyleBackColor = True
        Me.CmdAllA14.Visible = False
        '
        'CmdAllA15
        '
        Me.CmdAllA15.Location = New System.Drawing.Point(528, 528)
        Me.CmdAllA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdAllA15.Name = "CmdAllA15"
        Me.CmdAllA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdAllA15.TabIndex = 124
        Me.CmdAllA15.TabStop = False
        Me.CmdAllA15.Text = "Button1"
        Me.CmdAllA15.UseVisualStyleBackColor = True
        Me.CmdAllA15.Visible = False
        '
        'CmdPkgA0
        '
        Me.CmdPkgA0.Location = New System.Drawing.Point(82, 474)
        Me.CmdPkgA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA0.Name = "CmdPkgA0"
        Me.CmdPkgA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA0.TabIndex = 125
        Me.CmdPkgA0.TabStop = False
        Me.CmdPkgA0.Text = "CmdPkgA0"
        Me.CmdPkgA0.UseVisualStyleBackColor = True
        Me.CmdPkgA0.Visible = False
        '
        'CmdPkgA1
        '
        Me.CmdPkgA1.Location = New System.Drawing.Point(536, 536)
        Me.CmdPkgA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA1.Name = "CmdPkgA1"
        Me.CmdPkgA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA1.TabIndex = 126
        Me.CmdPkgA1.TabStop = False
        Me.CmdPkgA1.Text = "Button1"
        Me.CmdPkgA1.UseVisualStyleBackColor = True
        Me.CmdPkgA1.Visible = False
        '
        'CmdPkgA2
        '
        Me.CmdPkgA2.Location = New System.Drawing.Point(544, 544)
        Me.CmdPkgA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA2.Name = "CmdPkgA2"
        Me.CmdPkgA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA2.TabIndex = 127
        Me.CmdPkgA2.TabStop = False
        Me.CmdPkgA2.Text = "Button1"
        Me.CmdPkgA2.UseVisualStyleBackColor = True
        Me.CmdPkgA2.Visible = False
        '
        'CmdPkgA3
        '
        Me.CmdPkgA3.Location = New System.Drawing.Point(552, 552)
        Me.CmdPkgA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA3.Name = "CmdPkgA3"
        Me.CmdPkgA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA3.TabIndex = 128
        Me.CmdPkgA3.TabStop = False
        Me.CmdPkgA3.Text = "Button1"
        Me.CmdPkgA3.UseVisualStyleBackColor = True
        Me.CmdPkgA3.Visible = False
        '
        'CmdPkgA4
        '
        Me.CmdPkgA4.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA4.Name = "CmdPkgA4"
        Me.CmdPkgA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA4.TabIndex = 129
        Me.CmdPkgA4.TabStop = False
        Me.CmdPkgA4.Text = "Button1"
        Me.CmdPkgA4.UseVisualStyleBackColor = True
        Me.CmdPkgA4.Visible = False
        '
        'CmdPkgA5
        '
        Me.CmdPkgA5.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA5.Name = "CmdPkgA5"
        Me.CmdPkgA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA5.TabIndex = 130
        Me.CmdPkgA5.TabStop = False
        Me.CmdPkgA5.Text = "Button1"
        Me.CmdPkgA5.UseVisualStyleBackColor = True
        Me.CmdPkgA5.Visible = False
        '
        'CmdPkgA6
        '
        Me.CmdPkgA6.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA6.Name = "CmdPkgA6"
        Me.CmdPkgA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA6.TabIndex = 131
        Me.CmdPkgA6.TabStop = False
        Me.CmdPkgA6.Text = "Button1"
        Me.CmdPkgA6.UseVisualStyleBackColor = True
        Me.CmdPkgA6.Visible = False
        '
        'CmdPkgA7
        '
        Me.CmdPkgA7.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA7.Name = "CmdPkgA7"
        Me.CmdPkgA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA7.TabIndex = 132
        Me.CmdPkgA7.TabStop = False
        Me.CmdPkgA7.Text = "Button1"
        Me.CmdPkgA7.UseVisualStyleBackColor = True
        Me.CmdPkgA7.Visible = False
        '
        'CmdPkgA8
        '
        Me.CmdPkgA8.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA8.Name = "CmdPkgA8"
        Me.CmdPkgA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA8.TabIndex = 133
        Me.CmdPkgA8.TabStop = False
        Me.CmdPkgA8.Text = "Button1"
        Me.CmdPkgA8.UseVisualStyleBackColor = True
        Me.CmdPkgA8.Visible = False
        '
        'CmdPkgA9
        '
        Me.CmdPkgA9.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA9.Name = "CmdPkgA9"
        Me.CmdPkgA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA9.TabIndex = 134
        Me.CmdPkgA9.TabStop = False
        Me.CmdPkgA9.Text = "Button1"
        Me.CmdPkgA9.UseVisualStyleBackColor = True
        Me.CmdPkgA9.Visible = False
        '
        'CmdPkgA10
        '
        Me.CmdPkgA10.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA10.Name = "CmdPkgA10"
        Me.CmdPkgA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA10.TabIndex = 135
        Me.CmdPkgA10.TabStop = False
        Me.CmdPkgA10.Text = "Button1"
        Me.CmdPkgA10.UseVisualStyleBackColor = True
        Me.CmdPkgA10.Visible = False
        '
        'CmdPkgA11
        '
        Me.CmdPkgA11.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA11.Name = "CmdPkgA11"
        Me.CmdPkgA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA11.TabIndex = 136
        Me.CmdPkgA11.TabStop = False
        Me.CmdPkgA11.Text = "Button1"
        Me.CmdPkgA11.UseVisualStyleBackColor = True
        Me.CmdPkgA11.Visible = False
        '
        'CmdPkgA12
        '
        Me.CmdPkgA12.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA12.Name = "CmdPkgA12"
        Me.CmdPkgA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA12.TabIndex = 137
        Me.CmdPkgA12.TabStop = False
        Me.CmdPkgA12.Text = "Button1"
        Me.CmdPkgA12.UseVisualStyleBackColor = True
        Me.CmdPkgA12.Visible = False
        '
        'CmdPkgA13
        '
        Me.CmdPkgA13.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA13.Name = "CmdPkgA13"
        Me.CmdPkgA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA13.TabIndex = 138
        Me.CmdPkgA13.TabStop = False
        Me.CmdPkgA13.Text = "Button1"
        Me.CmdPkgA13.UseVisualStyleBackColor = True
        Me.CmdPkgA13.Visible = False
        '
        'CmdPkgA14
        '
        Me.CmdPkgA14.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA14.Name = "CmdPkgA14"
        Me.CmdPkgA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA14.TabIndex = 139
        Me.CmdPkgA14.TabStop = False
        Me.CmdPkgA14.Text = "Button1"
        Me.CmdPkgA14.UseVisualStyleBackColor = True
        Me.CmdPkgA14.Visible = False
        '
        'CmdPkgA15
        '
        Me.CmdPkgA15.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkgA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkgA15.Name = "CmdPkgA15"
        Me.CmdPkgA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkgA15.TabIndex = 140
        Me.CmdPkgA15.TabStop = False
        Me.CmdPkgA15.Text = "Button1"
        Me.CmdPkgA15.UseVisualStyleBackColor = True
        Me.CmdPkgA15.Visible = False
        '
        'CmdPkg2A0
        '
        Me.CmdPkg2A0.Location = New System.Drawing.Point(82, 506)
        Me.CmdPkg2A0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A0.Name = "CmdPkg2A0"
        Me.CmdPkg2A0.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A0.TabIndex = 141
        Me.CmdPkg2A0.TabStop = False
        Me.CmdPkg2A0.Text = "CmdPkg2A0"
        Me.CmdPkg2A0.UseVisualStyleBackColor = True
        Me.CmdPkg2A0.Visible = False
        '
        'CndPkg2A1
        '
        Me.CndPkg2A1.Location = New System.Drawing.Point(0, 0)
        Me.CndPkg2A1.Margin = New System.Windows.Forms.Padding(1)
        Me.CndPkg2A1.Name = "CndPkg2A1"
        Me.CndPkg2A1.Size = New System.Drawing.Size(67, 28)
        Me.CndPkg2A1.TabIndex = 142
        Me.CndPkg2A1.TabStop = False
        Me.CndPkg2A1.Text = "Button1"
        Me.CndPkg2A1.UseVisualStyleBackColor = True
        Me.CndPkg2A1.Visible = False
        '
        'CmdPkg2A2
        '
        Me.CmdPkg2A2.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A2.Name = "CmdPkg2A2"
        Me.CmdPkg2A2.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A2.TabIndex = 143
        Me.CmdPkg2A2.TabStop = False
        Me.CmdPkg2A2.Text = "Button1"
        Me.CmdPkg2A2.UseVisualStyleBackColor = True
        Me.CmdPkg2A2.Visible = False
        '
        'CmdPkg2A3
        '
        Me.CmdPkg2A3.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A3.Name = "CmdPkg2A3"
        Me.CmdPkg2A3.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A3.TabIndex = 144
        Me.CmdPkg2A3.TabStop = False
        Me.CmdPkg2A3.Text = "Button1"
        Me.CmdPkg2A3.UseVisualStyleBackColor = True
        Me.CmdPkg2A3.Visible = False
        '
        'CmdPkg2A4
        '
        Me.CmdPkg2A4.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A4.Name = "CmdPkg2A4"
        Me.CmdPkg2A4.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A4.TabIndex = 145
        Me.CmdPkg2A4.TabStop = False
        Me.CmdPkg2A4.Text = "Button1"
        Me.CmdPkg2A4.UseVisualStyleBackColor = True
        Me.CmdPkg2A4.Visible = False
        '
        'CmdPkg2A5
        '
        Me.CmdPkg2A5.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A5.Name = "CmdPkg2A5"
        Me.CmdPkg2A5.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A5.TabIndex = 146
        Me.CmdPkg2A5.TabStop = False
        Me.CmdPkg2A5.Text = "Button1"
        Me.CmdPkg2A5.UseVisualStyleBackColor = True
        Me.CmdPkg2A5.Visible = False
        '
        'CmdPkg2A6
        '
        Me.CmdPkg2A6.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A6.Name = "CmdPkg2A6"
        Me.CmdPkg2A6.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A6.TabIndex = 147
        Me.CmdPkg2A6.TabStop = False
        Me.CmdPkg2A6.Text = "Button1"
        Me.CmdPkg2A6.UseVisualStyleBackColor = True
        Me.CmdPkg2A6.Visible = False
        '
        'CmdPkg2A7
        '
        Me.CmdPkg2A7.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A7.Name = "CmdPkg2A7"
        Me.CmdPkg2A7.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A7.TabIndex = 148
        Me.CmdPkg2A7.TabStop = False
        Me.CmdPkg2A7.Text = "Button1"
        Me.CmdPkg2A7.UseVisualStyleBackColor = True
        Me.CmdPkg2A7.Visible = False
        '
        'CmdPkg2A8
        '
        Me.CmdPkg2A8.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A8.Name = "CmdPkg2A8"
        Me.CmdPkg2A8.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A8.TabIndex = 149
        Me.CmdPkg2A8.TabStop = False
        Me.CmdPkg2A8.Text = "Button1"
        Me.CmdPkg2A8.UseVisualStyleBackColor = True
        Me.CmdPkg2A8.Visible = False
        '
        'CmdPkg2A9
        '
        Me.CmdPkg2A9.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A9.Name = "CmdPkg2A9"
        Me.CmdPkg2A9.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A9.TabIndex = 150
        Me.CmdPkg2A9.TabStop = False
        Me.CmdPkg2A9.Text = "Button1"
        Me.CmdPkg2A9.UseVisualStyleBackColor = True
        Me.CmdPkg2A9.Visible = False
        '
        'CmdPkg2A10
        '
        Me.CmdPkg2A10.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A10.Name = "CmdPkg2A10"
        Me.CmdPkg2A10.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A10.TabIndex = 151
        Me.CmdPkg2A10.TabStop = False
        Me.CmdPkg2A10.Text = "Button1"
        Me.CmdPkg2A10.UseVisualStyleBackColor = True
        Me.CmdPkg2A10.Visible = False
        '
        'CmdPkg2A11
        '
        Me.CmdPkg2A11.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A11.Name = "CmdPkg2A11"
        Me.CmdPkg2A11.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A11.TabIndex = 152
        Me.CmdPkg2A11.TabStop = False
        Me.CmdPkg2A11.Text = "Button1"
        Me.CmdPkg2A11.UseVisualStyleBackColor = True
        Me.CmdPkg2A11.Visible = False
        '
        'CmdPkg2A12
        '
        Me.CmdPkg2A12.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A12.Name = "CmdPkg2A12"
        Me.CmdPkg2A12.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A12.TabIndex = 153
        Me.CmdPkg2A12.TabStop = False
        Me.CmdPkg2A12.Text = "Button1"
        Me.CmdPkg2A12.UseVisualStyleBackColor = True
        Me.CmdPkg2A12.Visible = False
        '
        'CmdPkg2A13
        '
        Me.CmdPkg2A13.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A13.Name = "CmdPkg2A13"
        Me.CmdPkg2A13.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A13.TabIndex = 154
        Me.CmdPkg2A13.TabStop = False
        Me.CmdPkg2A13.Text = "Button1"
        Me.CmdPkg2A13.UseVisualStyleBackColor = True
        Me.CmdPkg2A13.Visible = False
        '
        'CmdPkg2A14
        '
        Me.CmdPkg2A14.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A14.Name = "CmdPkg2A14"
        Me.CmdPkg2A14.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A14.TabIndex = 155
        Me.CmdPkg2A14.TabStop = False
        Me.CmdPkg2A14.Text = "Button1"
        Me.CmdPkg2A14.UseVisualStyleBackColor = True
        Me.CmdPkg2A14.Visible = False
        '
        'CmdPkg2A15
        '
        Me.CmdPkg2A15.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A15.Name = "CmdPkg2A15"
        Me.CmdPkg2A15.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A15.TabIndex = 156
        Me.CmdPkg2A15.TabStop = False
        Me.CmdPkg2A15.Text = "Button1"
        Me.CmdPkg2A15.UseVisualStyleBackColor = True
        Me.CmdPkg2A15.Visible = False
        '
        'CmdPayA0
        '
        Me.CmdPayA0.Location = New System.Drawing.Point(220, 386)
        Me.CmdPayA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA0.Name = "CmdPayA0"
        Me.CmdPayA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA0.TabIndex = 157
        Me.CmdPayA0.TabStop = False
        Me.CmdPayA0.Text = "CmdPayA0"
        Me.CmdPayA0.UseVisualStyleBackColor = True
        Me.CmdPayA0.Visible = False
        '
        'CmdPayA1
        '
        Me.CmdPayA1.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA1.Name = "CmdPayA1"
        Me.CmdPayA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA1.TabIndex = 158
        Me.CmdPayA1.TabStop = False
        Me.CmdPayA1.Text = "Button1"
        Me.CmdPayA1.UseVisualStyleBackColor = True
        Me.CmdPayA1.Visible = False
        '
        'CmdPayA2
        '
        Me.CmdPayA2.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA2.Name = "CmdPayA2"
        Me.CmdPayA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA2.TabIndex = 159
        Me.CmdPayA2.TabStop = False
        Me.CmdPayA2.Text = "Button1"
        Me.CmdPayA2.UseVisualStyleBackColor = True
        Me.CmdPayA2.Visible = False
        '
        'CmdPayA3
        '
        Me.CmdPayA3.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA3.Name = "CmdPayA3"
        Me.CmdPayA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA3.TabIndex = 160
        Me.CmdPayA3.TabStop = False
        Me.CmdPayA3.Text = "Button1"
        Me.CmdPayA3.UseVisualStyleBackColor = True
        Me.CmdPayA3.Visible = False
        '
        'CmdPayA4
        '
        Me.CmdPayA4.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA4.Name = "CmdPayA4"
        Me.CmdPayA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA4.TabIndex = 161
        Me.CmdPayA4.TabStop = False
        Me.CmdPayA4.Text = "Button1"
        Me.CmdPayA4.UseVisualStyleBackColor = True
        Me.CmdPayA4.Visible = False
        '
        'CmdPayA5
        '
        Me.CmdPayA5.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA5.Name = "CmdPayA5"
        Me.CmdPayA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA5.TabIndex = 162
        Me.CmdPayA5.TabStop = False
        Me.CmdPayA5.Text = "Button1"
        Me.CmdPayA5.UseVisualStyleBackColor = True
        Me.CmdPayA5.Visible = False
        '
        'CmdPayA6
        '
        Me.CmdPayA6.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA6.Name = "CmdPayA6"
        Me.CmdPayA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA6.TabIndex = 163
        Me.CmdPayA6.TabStop = False
        Me.CmdPayA6.Text = "Button1"
        Me.CmdPayA6.UseVisualStyleBackColor = True
        Me.CmdPayA6.Visible = False
        '
        'CmdPayA7
        '
        Me.CmdPayA7.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA7.Name = "CmdPayA7"
        Me.CmdPayA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA7.TabIndex = 164
        Me.CmdPayA7.TabStop = False
        Me.CmdPayA7.Text = "Button1"
        Me.CmdPayA7.UseVisualStyleBackColor = True
        Me.CmdPayA7.Visible = False
        '
        'CmdPayA8
        '
        Me.CmdPayA8.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA8.Name = "CmdPayA8"
        Me.CmdPayA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA8.TabIndex = 165
        Me.CmdPayA8.TabStop = False
        Me.CmdPayA8.Text = "Button1"
        Me.CmdPayA8.UseVisualStyleBackColor = True
        Me.CmdPayA8.Visible = False
        '
        'CmdPayA9
        '
        Me.CmdPayA9.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA9.Name = "CmdPayA9"
        Me.CmdPayA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA9.TabIndex = 166
        Me.CmdPayA9.TabStop = False
        Me.CmdPayA9.Text = "Button1"
        Me.CmdPayA9.UseVisualStyleBackColor = True
        Me.CmdPayA9.Visible = False
        '
        'CmdPayA10
        '
        Me.CmdPayA10.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA10.Name = "CmdPayA10"
        Me.CmdPayA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA10.TabIndex = 167
        Me.CmdPayA10.TabStop = False
        Me.CmdPayA10.Text = "Button1"
        Me.CmdPayA10.UseVisualStyleBackColor = True
        Me.CmdPayA10.Visible = False
        '
        'CmdPayA11
        '
        Me.CmdPayA11.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA11.Name = "CmdPayA11"
        Me.CmdPayA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA11.TabIndex = 168
        Me.CmdPayA11.TabStop = False
        Me.CmdPayA11.Text = "Button1"
        Me.CmdPayA11.UseVisualStyleBackColor = True
        Me.CmdPayA11.Visible = False
        '
        'CmdPayA12
        '
        Me.CmdPayA12.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA12.Name = "CmdPayA12"
        Me.CmdPayA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA12.TabIndex = 169
        Me.CmdPayA12.TabStop = False
        Me.CmdPayA12.Text = "Button1"
        Me.CmdPayA12.UseVisualStyleBackColor = True
        Me.CmdPayA12.Visible = False
        '
        'CmdPayA13
        '
        Me.CmdPayA13.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA13.Name = "CmdPayA13"
        Me.CmdPayA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA13.TabIndex = 170
        Me.CmdPayA13.TabStop = False
        Me.CmdPayA13.Text = "Button1"
        Me.CmdPayA13.UseVisualStyleBackColor = True
        Me.CmdPayA13.Visible = False
        '
        'CmdPayA14
        '
        Me.CmdPayA14.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA14.Name = "CmdPayA14"
        Me.CmdPayA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA14.TabIndex = 171
        Me.CmdPayA14.TabStop = False
        Me.CmdPayA14.Text = "Button1"
        Me.CmdPayA14.UseVisualStyleBackColor = True
        Me.CmdPayA14.Visible = False
        '
        'CmdPayA15
        '
        Me.CmdPayA15.Location = New System.Drawing.Point(0, 0)
        Me.CmdPayA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPayA15.Name = "CmdPayA15"
        Me.CmdPayA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdPayA15.TabIndex = 172
        Me.CmdPayA15.TabStop = False
        Me.CmdPayA15.Text = "Button1"
        Me.CmdPayA15.UseVisualStyleBackColor = True
        Me.CmdPayA15.Visible = False
        '
        'CmdStkA0
        '
        Me.CmdStkA0.Location = New System.Drawing.Point(220, 418)
        Me.CmdStkA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA0.Name = "CmdStkA0"
        Me.CmdStkA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA0.TabIndex = 173
        Me.CmdStkA0.TabStop = False
        Me.CmdStkA0.Text = "CmdStkA0"
        Me.CmdStkA0.UseVisualStyleBackColor = True
        Me.CmdStkA0.Visible = False
        '
        'CmdStkA1
        '
        Me.CmdStkA1.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA1.Name = "CmdStkA1"
        Me.CmdStkA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA1.TabIndex = 174
        Me.CmdStkA1.TabStop = False
        Me.CmdStkA1.Text = "Button1"
        Me.CmdStkA1.UseVisualStyleBackColor = True
        Me.CmdStkA1.Visible = False
        '
        'CmdStkA2
        '
        Me.CmdStkA2.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA2.Name = "CmdStkA2"
        Me.CmdStkA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA2.TabIndex = 175
        Me.CmdStkA2.TabStop = False
        Me.CmdStkA2.Text = "Button1"
        Me.CmdStkA2.UseVisualStyleBackColor = True
        Me.CmdStkA2.Visible = False
        '
        'CmdStkA3
        '
        Me.CmdStkA3.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA3.Name = "CmdStkA3"
        Me.CmdStkA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA3.TabIndex = 176
        Me.CmdStkA3.TabStop = False
        Me.CmdStkA3.Text = "Button1"
        Me.CmdStkA3.UseVisualStyleBackColor = True
        Me.CmdStkA3.Visible = False
        '
        'CmdStkA4
        '
        Me.CmdStkA4.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA4.Name = "CmdStkA4"
        Me.CmdStkA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA4.TabIndex = 177
        Me.CmdStkA4.TabStop = False
        Me.CmdStkA4.Text = "Button1"
        Me.CmdStkA4.UseVisualStyleBackColor = True
        Me.CmdStkA4.Visible = False
        '
        'CmdStkA5
        '
        Me.CmdStkA5.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA5.Name = "CmdStkA5"
        Me.CmdStkA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA5.TabIndex = 178
        Me.CmdStkA5.TabStop = False
        Me.CmdStkA5.Text = "Button1"
        Me.CmdStkA5.UseVisualStyleBackColor = True
        Me.CmdStkA5.Visible = False
        '
        'CmdStkA6
        '
        Me.CmdStkA6.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA6.Name = "CmdStkA6"
        Me.CmdStkA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA6.TabIndex = 179
        Me.CmdStkA6.TabStop = False
        Me.CmdStkA6.Text = "Button1"
        Me.CmdStkA6.UseVisualStyleBackColor = True
        Me.CmdStkA6.Visible = False
        '
        'CmdStkA7
        '
        Me.CmdStkA7.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA7.Name = "CmdStkA7"
        Me.CmdStkA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA7.TabIndex = 180
        Me.CmdStkA7.TabStop = False
        Me.CmdStkA7.Text = "Button1"
        Me.CmdStkA7.UseVisualStyleBackColor = True
        Me.CmdStkA7.Visible = False
        '
        'CmdStkA8
        '
        Me.CmdStkA8.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA8.Name = "CmdStkA8"
        Me.CmdStkA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA8.TabIndex = 181
        Me.CmdStkA8.TabStop = False
        Me.CmdStkA8.Text = "Button1"
        Me.CmdStkA8.UseVisualStyleBackColor = True
        Me.CmdStkA8.Visible = False
        '
        'CmdStkA9
        '
        Me.CmdStkA9.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA9.Name = "CmdStkA9"
        Me.CmdStkA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA9.TabIndex = 182
        Me.CmdStkA9.TabStop = False
        Me.CmdStkA9.Text = "Button1"
        Me.CmdStkA9.UseVisualStyleBackColor = True
        Me.CmdStkA9.Visible = False
        '
        'CmdStkA10
        '
        Me.CmdStkA10.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA10.Name = "CmdStkA10"
        Me.CmdStkA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA10.TabIndex = 183
        Me.CmdStkA10.TabStop = False
        Me.CmdStkA10.Text = "Button1"
        Me.CmdStkA10.UseVisualStyleBackColor = True
        Me.CmdStkA10.Visible = False
        '
        'CmdStkA11
        '
        Me.CmdStkA11.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA11.Name = "CmdStkA11"
        Me.CmdStkA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA11.TabIndex = 184
        Me.CmdStkA11.TabStop = False
        Me.CmdStkA11.Text = "Button1"
        Me.CmdStkA11.UseVisualStyleBackColor = True
        Me.CmdStkA11.Visible = False
        '
        'CmdStkA12
        '
        Me.CmdStkA12.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA12.Name = "CmdStkA12"
        Me.CmdStkA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA12.TabIndex = 185
        Me.CmdStkA12.TabStop = False
        Me.CmdStkA12.Text = "Button1"
        Me.CmdStkA12.UseVisualStyleBackColor = True
        Me.CmdStkA12.Visible = False
        '
        'CmdStkA13
        '
        Me.CmdStkA13.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA13.Name = "CmdStkA13"
        Me.CmdStkA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA13.TabIndex = 186
        Me.CmdStkA13.TabStop = False
        Me.CmdStkA13.Text = "Button1"
        Me.CmdStkA13.UseVisualStyleBackColor = True
        Me.CmdStkA13.Visible = False
        '
        'CmdStkA14
        '
        Me.CmdStkA14.Location = New System.Drawing.Point(0, 0)
        Me.CmdStkA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA14.Name = "CmdStkA14"
        Me.CmdStkA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA14.TabIndex = 187
        Me.CmdStkA14.TabStop = False
        Me.CmdStkA14.Text = "Button1"
        Me.CmdStkA14.UseVisualStyleBackColor = True
        Me.CmdStkA14.Visible = False
        '
        'CmdStkA15
        '
        Me.CmdStkA15.Location = New System.Drawing.Point(8, 0)
        Me.CmdStkA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStkA15.Name = "CmdStkA15"
        Me.CmdStkA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdStkA15.TabIndex = 188
        Me.CmdStkA15.TabStop = False
        Me.CmdStkA15.Text = "Button1"
        Me.CmdStkA15.UseVisualStyleBackColor = True
        Me.CmdStkA15.Visible = False
        '
        'CmdStatA0
        '
        Me.CmdStatA0.Location = New System.Drawing.Point(220, 448)
        Me.CmdStatA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA0.Name = "CmdStatA0"
        Me.CmdStatA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA0.TabIndex = 189
        Me.CmdStatA0.TabStop = False
        Me.CmdStatA0.Text = "CmdStatA0"
        Me.CmdStatA0.UseVisualStyleBackColor = True
        Me.CmdStatA0.Visible = False
        '
        'CmdStatA1
        '
        Me.CmdStatA1.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA1.Name = "CmdStatA1"
        Me.CmdStatA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA1.TabIndex = 190
        Me.CmdStatA1.TabStop = False
        Me.CmdStatA1.Text = "Button1"
        Me.CmdStatA1.UseVisualStyleBackColor = True
        Me.CmdStatA1.Visible = False
        '
        'CmdStatA2
        '
        Me.CmdStatA2.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA2.Name = "CmdStatA2"
        Me.CmdStatA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA2.TabIndex = 191
        Me.CmdStatA2.TabStop = False
        Me.CmdStatA2.Text = "Button1"
        Me.CmdStatA2.UseVisualStyleBackColor = True
        Me.CmdStatA2.Visible = False
        '
        'CmdStatA3
        '
        Me.CmdStatA3.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA3.Name = "CmdStatA3"
        Me.CmdStatA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA3.TabIndex = 192
        Me.CmdStatA3.TabStop = False
        Me.CmdStatA3.Text = "Button1"
        Me.CmdStatA3.UseVisualStyleBackColor = True
        Me.CmdStatA3.Visible = False
        '
        'CmdStatA4
        '
        Me.CmdStatA4.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA4.Name = "CmdStatA4"
        Me.CmdStatA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA4.TabIndex = 193
        Me.CmdStatA4.TabStop = False
        Me.CmdStatA4.Text = "Button1"
        Me.CmdStatA4.UseVisualStyleBackColor = True
        Me.CmdStatA4.Visible = False
        '
        'CmdStatA5
        '
        Me.CmdStatA5.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA5.Name = "CmdStatA5"
        Me.CmdStatA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA5.TabIndex = 194
        Me.CmdStatA5.TabStop = False
        Me.CmdStatA5.Text = "Button1"
        Me.CmdStatA5.UseVisualStyleBackColor = True
        Me.CmdStatA5.Visible = False
        '
        'CmdStatA6
        '
        Me.CmdStatA6.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA6.Name = "CmdStatA6"
        Me.CmdStatA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA6.TabIndex = 195
        Me.CmdStatA6.TabStop = False
        Me.CmdStatA6.Text = "Button1"
        Me.CmdStatA6.UseVisualStyleBackColor = True
        Me.CmdStatA6.Visible = False
        '
        'CmdStatA7
        '
        Me.CmdStatA7.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA7.Name = "CmdStatA7"
        Me.CmdStatA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA7.TabIndex = 196
        Me.CmdStatA7.TabStop = False
        Me.CmdStatA7.Text = "Button1"
        Me.CmdStatA7.UseVisualStyleBackColor = True
        Me.CmdStatA7.Visible = False
        '
        'CmdStatA8
        '
        Me.CmdStatA8.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA8.Name = "CmdStatA8"
        Me.CmdStatA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA8.TabIndex = 197
        Me.CmdStatA8.TabStop = False
        Me.CmdStatA8.Text = "Button1"
        Me.CmdStatA8.UseVisualStyleBackColor = True
        Me.CmdStatA8.Visible = False
        '
        'CmdStatA9
        '
        Me.CmdStatA9.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA9.Name = "CmdStatA9"
        Me.CmdStatA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA9.TabIndex = 198
        Me.CmdStatA9.TabStop = False
        Me.CmdStatA9.Text = "Button1"
        Me.CmdStatA9.UseVisualStyleBackColor = True
        Me.CmdStatA9.Visible = False
        '
        'CmdStatA10
        '
        Me.CmdStatA10.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA10.Name = "CmdStatA10"
        Me.CmdStatA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA10.TabIndex = 199
        Me.CmdStatA10.TabStop = False
        Me.CmdStatA10.Text = "Button1"
        Me.CmdStatA10.UseVisualStyleBackColor = True
        Me.CmdStatA10.Visible = False
        '
        'CmdStatA11
        '
        Me.CmdStatA11.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA11.Name = "CmdStatA11"
        Me.CmdStatA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA11.TabIndex = 200
        Me.CmdStatA11.TabStop = False
        Me.CmdStatA11.Text = "Button1"
        Me.CmdStatA11.UseVisualStyleBackColor = True
        Me.CmdStatA11.Visible = False
        '
        'CmdSatA11
        '
        Me.CmdSatA11.Location = New System.Drawing.Point(0, 0)
        Me.CmdSatA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdSatA11.Name = "CmdSatA11"
        Me.CmdSatA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdSatA11.TabIndex = 201
        Me.CmdSatA11.TabStop = False
        Me.CmdSatA11.Text = "Button1"
        Me.CmdSatA11.UseVisualStyleBackColor = True
        Me.CmdSatA11.Visible = False
        '
        'CmdStatA12
        '
        Me.CmdStatA12.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA12.Name = "CmdStatA12"
        Me.CmdStatA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA12.TabIndex = 202
        Me.CmdStatA12.TabStop = False
        Me.CmdStatA12.Text = "Button1"
        Me.CmdStatA12.UseVisualStyleBackColor = True
        Me.CmdStatA12.Visible = False
        '
        'CmdStatA13
        '
        Me.CmdStatA13.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA13.Name = "CmdStatA13"
        Me.CmdStatA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA13.TabIndex = 203
        Me.CmdStatA13.TabStop = False
        Me.CmdStatA13.Text = "Button1"
        Me.CmdStatA13.UseVisualStyleBackColor = True
        Me.CmdStatA13.Visible = False
        '
        'CmdStatA14
        '
        Me.CmdStatA14.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA14.Name = "CmdStatA14"
        Me.CmdStatA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA14.TabIndex = 204
        Me.CmdStatA14.TabStop = False
        Me.CmdStatA14.Text = "Button1"
        Me.CmdStatA14.UseVisualStyleBackColor = True
        Me.CmdStatA14.Visible = False
        '
        'CmdStatA15
        '
        Me.CmdStatA15.Location = New System.Drawing.Point(0, 0)
        Me.CmdStatA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdStatA15.Name = "CmdStatA15"
        Me.CmdStatA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdStatA15.TabIndex = 205
        Me.CmdStatA15.TabStop = False
        Me.CmdStatA15.Text = "Button1"
        Me.CmdStatA15.UseVisualStyleBackColor = True
        Me.CmdStatA15.Visible = False
        '
        'CmdMtnA0
        '
        Me.CmdMtnA0.Location = New System.Drawing.Point(220, 476)
        Me.CmdMtnA0.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA0.Name = "CmdMtnA0"
        Me.CmdMtnA0.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA0.TabIndex = 206
        Me.CmdMtnA0.TabStop = False
        Me.CmdMtnA0.Text = "CmdMtnA0"
        Me.CmdMtnA0.UseVisualStyleBackColor = True
        Me.CmdMtnA0.Visible = False
        '
        'CmdMtnA1
        '
        Me.CmdMtnA1.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA1.Name = "CmdMtnA1"
        Me.CmdMtnA1.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA1.TabIndex = 207
        Me.CmdMtnA1.TabStop = False
        Me.CmdMtnA1.Text = "Button1"
        Me.CmdMtnA1.UseVisualStyleBackColor = True
        Me.CmdMtnA1.Visible = False
        '
        'CmdMtnA2
        '
        Me.CmdMtnA2.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA2.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA2.Name = "CmdMtnA2"
        Me.CmdMtnA2.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA2.TabIndex = 208
        Me.CmdMtnA2.TabStop = False
        Me.CmdMtnA2.Text = "Button1"
        Me.CmdMtnA2.UseVisualStyleBackColor = True
        Me.CmdMtnA2.Visible = False
        '
        'CmdMtnA3
        '
        Me.CmdMtnA3.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA3.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA3.Name = "CmdMtnA3"
        Me.CmdMtnA3.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA3.TabIndex = 209
        Me.CmdMtnA3.TabStop = False
        Me.CmdMtnA3.Text = "Button1"
        Me.CmdMtnA3.UseVisualStyleBackColor = True
        Me.CmdMtnA3.Visible = False
        '
        'CmdMtnA4
        '
        Me.CmdMtnA4.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA4.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA4.Name = "CmdMtnA4"
        Me.CmdMtnA4.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA4.TabIndex = 210
        Me.CmdMtnA4.TabStop = False
        Me.CmdMtnA4.Text = "Button1"
        Me.CmdMtnA4.UseVisualStyleBackColor = True
        Me.CmdMtnA4.Visible = False
        '
        'CmdMtnA5
        '
        Me.CmdMtnA5.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA5.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA5.Name = "CmdMtnA5"
        Me.CmdMtnA5.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA5.TabIndex = 211
        Me.CmdMtnA5.TabStop = False
        Me.CmdMtnA5.Text = "Button1"
        Me.CmdMtnA5.UseVisualStyleBackColor = True
        Me.CmdMtnA5.Visible = False
        '
        'CmdMtnA6
        '
        Me.CmdMtnA6.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA6.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA6.Name = "CmdMtnA6"
        Me.CmdMtnA6.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA6.TabIndex = 212
        Me.CmdMtnA6.TabStop = False
        Me.CmdMtnA6.Text = "Button1"
        Me.CmdMtnA6.UseVisualStyleBackColor = True
        Me.CmdMtnA6.Visible = False
        '
        'CmdMtnA7
        '
        Me.CmdMtnA7.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA7.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA7.Name = "CmdMtnA7"
        Me.CmdMtnA7.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA7.TabIndex = 213
        Me.CmdMtnA7.TabStop = False
        Me.CmdMtnA7.Text = "Button1"
        Me.CmdMtnA7.UseVisualStyleBackColor = True
        Me.CmdMtnA7.Visible = False
        '
        'CmdMtnA8
        '
        Me.CmdMtnA8.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA8.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA8.Name = "CmdMtnA8"
        Me.CmdMtnA8.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA8.TabIndex = 214
        Me.CmdMtnA8.TabStop = False
        Me.CmdMtnA8.Text = "Button1"
        Me.CmdMtnA8.UseVisualStyleBackColor = True
        Me.CmdMtnA8.Visible = False
        '
        'CmdMtnA9
        '
        Me.CmdMtnA9.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA9.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA9.Name = "CmdMtnA9"
        Me.CmdMtnA9.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA9.TabIndex = 215
        Me.CmdMtnA9.TabStop = False
        Me.CmdMtnA9.Text = "Button1"
        Me.CmdMtnA9.UseVisualStyleBackColor = True
        Me.CmdMtnA9.Visible = False
        '
        'CmdMtnA10
        '
        Me.CmdMtnA10.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA10.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA10.Name = "CmdMtnA10"
        Me.CmdMtnA10.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA10.TabIndex = 216
        Me.CmdMtnA10.TabStop = False
        Me.CmdMtnA10.Text = "Button1"
        Me.CmdMtnA10.UseVisualStyleBackColor = True
        Me.CmdMtnA10.Visible = False
        '
        'CmdMtnA11
        '
        Me.CmdMtnA11.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA11.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA11.Name = "CmdMtnA11"
        Me.CmdMtnA11.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA11.TabIndex = 217
        Me.CmdMtnA11.TabStop = False
        Me.CmdMtnA11.Text = "Button1"
        Me.CmdMtnA11.UseVisualStyleBackColor = True
        Me.CmdMtnA11.Visible = False
        '
        'CmdMtnA12
        '
        Me.CmdMtnA12.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA12.Name = "CmdMtnA12"
        Me.CmdMtnA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA12.TabIndex = 218
        Me.CmdMtnA12.TabStop = False
        Me.CmdMtnA12.Text = "Button1"
        Me.CmdMtnA12.UseVisualStyleBackColor = True
        Me.CmdMtnA12.Visible = False
        '
        'CmdMtnA13
        '
        Me.CmdMtnA13.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA13.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA13.Name = "CmdMtnA13"
        Me.CmdMtnA13.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA13.TabIndex = 219
        Me.CmdMtnA13.TabStop = False
        Me.CmdMtnA13.Text = "Button1"
        Me.CmdMtnA13.UseVisualStyleBackColor = True
        Me.CmdMtnA13.Visible = False
        '
        'CmdMtnA14
        '
        Me.CmdMtnA14.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA14.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA14.Name = "CmdMtnA14"
        Me.CmdMtnA14.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA14.TabIndex = 220
        Me.CmdMtnA14.TabStop = False
        Me.CmdMtnA14.Text = "Button1"
        Me.CmdMtnA14.UseVisualStyleBackColor = True
        Me.CmdMtnA14.Visible = False
        '
        'CmdMtnA15
        '
        Me.CmdMtnA15.Location = New System.Drawing.Point(0, 0)
        Me.CmdMtnA15.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdMtnA15.Name = "CmdMtnA15"
        Me.CmdMtnA15.Size = New System.Drawing.Size(67, 28)
        Me.CmdMtnA15.TabIndex = 221
        Me.CmdMtnA15.TabStop = False
        Me.CmdMtnA15.Text = "Button1"
        Me.CmdMtnA15.UseVisualStyleBackColor = True
        Me.CmdMtnA15.Visible = False
        '
        'CmdSin
        '
        Me.CmdSin.Location = New System.Drawing.Point(479, 9)
        Me.CmdSin.Name = "CmdSin"
        Me.CmdSin.Size = New System.Drawing.Size(73, 31)
        Me.CmdSin.TabIndex = 222
        Me.CmdSin.TabStop = False
        Me.CmdSin.Text = "CmdSin"
        Me.CmdSin.UseVisualStyleBackColor = True
        Me.CmdSin.Visible = False
        '
        'CmdNet
        '
        Me.CmdNet.Location = New System.Drawing.Point(484, 49)
        Me.CmdNet.Name = "CmdNet"
        Me.CmdNet.Size = New System.Drawing.Size(77, 34)
        Me.CmdNet.TabIndex = 223
        Me.CmdNet.Text = "CmdNet"
        Me.CmdNet.UseVisualStyleBackColor = True
        Me.CmdNet.Visible = False
        '
        'CmdNoteBook
        '
        Me.CmdNoteBook.Location = New System.Drawing.Point(472, 95)
        Me.CmdNoteBook.Name = "CmdNoteBook"
        Me.CmdNoteBook.Size = New System.Drawing.Size(113, 33)
        Me.CmdNoteBook.TabIndex = 224
        Me.CmdNoteBook.Text = "CmdNoteBook"
        Me.CmdNoteBook.UseVisualStyleBackColor = True
        Me.CmdNoteBook.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(617, 11)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 225
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
    End Sub

End Class
