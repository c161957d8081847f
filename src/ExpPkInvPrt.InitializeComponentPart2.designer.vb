Partial Class ExpPkInvPrt
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.OptNbr19.Size = New System.Drawing.Size(95, 16)
        Me.OptNbr19.TabIndex = 18
        Me.OptNbr19.TabStop = True
        Me.OptNbr19.Text = "RadioButton1"
        Me.OptNbr19.UseVisualStyleBackColor = True
        Me.OptNbr19.Visible = False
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
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(407, 407)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 13317
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(447, 447)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(41, 12)
        Me.Label113.TabIndex = 13322
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(399, 399)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 13316
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(391, 391)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 13315
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(383, 383)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 13314
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(367, 367)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 13312
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(359, 359)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 13311
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(351, 351)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 13310
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(448, -3)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 13309
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Cmd08
        '
        Me.Cmd08.Location = New System.Drawing.Point(574, 580)
        Me.Cmd08.Name = "Cmd08"
        Me.Cmd08.Size = New System.Drawing.Size(59, 18)
        Me.Cmd08.TabIndex = 13308
        Me.Cmd08.Text = "Button1"
        Me.Cmd08.UseVisualStyleBackColor = True
        Me.Cmd08.Visible = False
        '
        'CmdOdQtSt3
        '
        Me.CmdOdQtSt3.Location = New System.Drawing.Point(354, 365)
        Me.CmdOdQtSt3.Name = "CmdOdQtSt3"
        Me.CmdOdQtSt3.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt3.TabIndex = 13307
        Me.CmdOdQtSt3.Text = "Button1"
        Me.CmdOdQtSt3.UseVisualStyleBackColor = True
        Me.CmdOdQtSt3.Visible = False
        '
        'CmdOdQtSt2
        '
        Me.CmdOdQtSt2.Location = New System.Drawing.Point(346, 357)
        Me.CmdOdQtSt2.Name = "CmdOdQtSt2"
        Me.CmdOdQtSt2.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt2.TabIndex = 13306
        Me.CmdOdQtSt2.Text = "Button1"
        Me.CmdOdQtSt2.UseVisualStyleBackColor = True
        Me.CmdOdQtSt2.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(375, 375)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 13313
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'CmdOdQtSt1
        '
        Me.CmdOdQtSt1.Location = New System.Drawing.Point(338, 349)
        Me.CmdOdQtSt1.Name = "CmdOdQtSt1"
        Me.CmdOdQtSt1.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt1.TabIndex = 13305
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
        Me.FramIndex.Location = New System.Drawing.Point(605, 54)
        Me.FramIndex.Margin = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Name = "FramIndex"
        Me.FramIndex.Padding = New System.Windows.Forms.Padding(0)
        Me.FramIndex.Size = New System.Drawing.Size(95, 54)
        Me.FramIndex.TabIndex = 13303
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
        Me.FramDci.Location = New System.Drawing.Point(510, 46)
        Me.FramDci.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDci.Name = "FramDci"
        Me.FramDci.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDci.Size = New System.Drawing.Size(92, 53)
        Me.FramDci.TabIndex = 13302
        Me.FramDci.TabStop = False
        Me.FramDci.Text = "FramDci"
        Me.FramDci.Visible = False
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
        Me.FramNbr.Location = New System.Drawing.Point(512, 105)
        Me.FramNbr.Margin = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Name = "FramNbr"
        Me.FramNbr.Padding = New System.Windows.Forms.Padding(0)
        Me.FramNbr.Size = New System.Drawing.Size(180, 115)
        Me.FramNbr.TabIndex = 13304
        Me.FramNbr.TabStop = False
        Me.FramNbr.Text = "FramNbr"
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
        Me.CmdAray3.Location = New System.Drawing.Point(365, 367)
        Me.CmdAray3.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray3.Name = "CmdAray3"
        Me.CmdAray3.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray3.TabIndex = 13832
        Me.CmdAray3.TabStop = False
        Me.CmdAray3.Text = "Button1"
        Me.CmdAray3.UseVisualStyleBackColor = True
        Me.CmdAray3.Visible = False
        '
        'CmdMore
        '
        Me.CmdMore.Location = New System.Drawing.Point(325, 251)
        Me.CmdMore.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMore.Name = "CmdMore"
        Me.CmdMore.Size = New System.Drawing.Size(49, 24)
        Me.CmdMore.TabIndex = 13735
        Me.CmdMore.Text = "CmdMore"
        Me.CmdMore.UseVisualStyleBackColor = True
        Me.CmdMore.Visible = False
        '
        'Text730
        '
        Me.Text730.Location = New System.Drawing.Point(638, 640)
        Me.Text730.Margin = New System.Windows.Forms.Padding(0)
        Me.Text730.Name = "Text730"
        Me.Text730.Size = New System.Drawing.Size(58, 22)
        Me.Text730.TabIndex = 13734
        Me.Text730.Text = "TextBox1"
        Me.Text730.Visible = False
        '
        'Text729
        '
        Me.Text729.Location = New System.Drawing.Point(630, 632)
        Me.Text729.Margin = New System.Windows.Forms.Padding(0)
        Me.Text729.Name = "Text729"
        Me.Text729.Size = New System.Drawing.Size(58, 22)
        Me.Text729.TabIndex = 13733
        Me.Text729.Text = "TextBox1"
        Me.Text729.Visible = False
        '
        'Text728
        '
        Me.Text728.Location = New System.Drawing.Point(622, 624)
        Me.Text728.Margin = New System.Windows.Forms.Padding(0)
        Me.Text728.Name = "Text728"
        Me.Text728.Size = New System.Drawing.Size(58, 22)
        Me.Text728.TabIndex = 13732
        Me.Text728.Text = "TextBox1"
        Me.Text728.Visible = False
        '
        'Text727
        '
        Me.Text727.Location = New System.Drawing.Point(614, 616)
        Me.Text727.Margin = New System.Windows.Forms.Padding(0)
        Me.Text727.Name = "Text727"
        Me.Text727.Size = New System.Drawing.Size(58, 22)
        Me.Text727.TabIndex = 13731
        Me.Text727.Text = "TextBox1"
        Me.Text727.Visible = False
        '
        'Text726
        '
        Me.Text726.Location = New System.Drawing.Point(606, 608)
        Me.Text726.Margin = New System.Windows.Forms.Padding(0)
        Me.Text726.Name = "Text726"
        Me.Text726.Size = New System.Drawing.Size(58, 22)
        Me.Text726.TabIndex = 13730
        Me.Text726.text = "TextBox1"
        Me.Text726.Visible = False
        '
        'Text725
        '
        Me.Text725.Location = New System.Drawing.Point(598, 600)
        Me.Text725.Margin = New System.Windows.Forms.Padding(0)
        Me.Text725.Name = "Text725"
        Me.Text725.Size = New System.Drawing.Size(58, 22)
        Me.Text725.TabIndex = 13729
        Me.Text725.text = "TextBox1"
        Me.Text725.Visible = False
        '
        'Text724
        '
        Me.Text724.Location = New System.Drawing.Point(590, 592)
        Me.Text724.Margin = New System.Windows.Forms.Padding(0)
        Me.Text724.Name = "Text724"
        Me.Text724.Size = New System.Drawing.Size(58, 22)
        Me.Text724.TabIndex = 13728
        Me.Text724.text = "TextBox1"
        Me.Text724.Visible = False
        '
        'Text723
        '
        Me.Text723.Location = New System.Drawing.Point(582, 584)
        Me.Text723.Margin = New System.Windows.Forms.Padding(0)
        Me.Text723.Name = "Text723"
        Me.Text723.Size = New System.Drawing.Size(58, 22)
        Me.Text723.TabIndex = 13727
        Me.Text723.text = "TextBox1"
        Me.Text723.Visible = False
        '
        'Text722
        '
        Me.Text722.Location = New System.Drawing.Point(574, 576)
        Me.Text722.Margin = New System.Windows.Forms.Padding(0)
        Me.Text722.Name = "Text722"
        Me.Text722.Size = New System.Drawing.Size(58, 22)
        Me.Text722.TabIndex = 13726
        Me.Text722.text = "TextBox1"
        Me.Text722.Visible = False
        '
        'Text721
        '
        Me.Text721.Location = New System.Drawing.Point(566, 568)
        Me.Text721.Margin = New System.Windows.Forms.Padding(0)
        Me.Text721.Name = "Text721"
        Me.Text721.Size = New System.Drawing.Size(58, 22)
        Me.Text721.TabIndex = 13725
        Me.Text721.text = "TextBox1"
        Me.Text721.Visible = False
        '
        'DGd3
        '
        Me.DGd3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGd3.Location = New System.Drawing.Point(103, 442)
        Me.DGd3.Name = "DGd3"
        Me.DGd3.RowTemplate.Height = 24
        Me.DGd3.Size = New System.Drawing.Size(45, 47)
        Me.DGd3.TabIndex = 13724
        '
        'Text821
        '
        Me.Text821.Location = New System.Drawing.Point(558, 560)
        Me.Text821.Margin = New System.Windows.Forms.Padding(0)
        Me.Text821.Name = "Text821"
        Me.Text821.Size = New System.Drawing.Size(58, 22)
        Me.Text821.TabIndex = 13723
        Me.Text821.text = "TextBox1"
        Me.Text821.Visible = False
        '
        'Text820
        '
        Me.Text820.Location = New System.Drawing.Point(550, 552)
        Me.Text820.Margin = New System.Windows.Forms.Padding(0)
        Me.Text820.Name = "Text820"
        Me.Text820.Size = New System.Drawing.Size(58, 22)
        Me.Text820.TabIndex = 13722
        Me.Text820.text = "TextBox1"
        Me.Text820.Visible = False
        '
        'Text819
        '
        Me.Text819.Location = New System.Drawing.Point(542, 544)
        Me.Text819.Margin = New System.Windows.Forms.Padding(0)
        Me.Text819.Name = "Text819"
        Me.Text819.Size = New System.Drawing.Size(58, 22)
        Me.Text819.TabIndex = 13721
        Me.Text819.text = "TextBox1"
        Me.Text819.Visible = False
        '
        'Text818
        '
        Me.Text818.Location = New System.Drawing.Point(534, 536)
        Me.Text818.Margin = New System.Windows.Forms.Padding(0)
        Me.Text818.Name = "Text818"
        Me.Text818.Size = New System.Drawing.Size(58, 22)
        Me.Text818.TabIndex = 13720
        Me.Text818.text = "TextBox1"
        Me.Text818.Visible = False
        '
        'Text817
        '
        Me.Text817.Location = New System.Drawing.Point(526, 528)
        Me.Text817.Margin = New System.Windows.Forms.Padding(0)
        Me.Text817.Name = "Text817"
        Me.Text817.Size = New System.Drawing.Size(58, 22)
        Me.Text817.TabIndex = 13719
        Me.Text817.text = "TextBox1"
        Me.Text817.Visible = False
        '
        'Text816
        '
        Me.Text816.Location = New System.Drawing.Point(518, 520)
        Me.Text816.Margin = New System.Windows.Forms.Padding(0)
        Me.Text816.Name = "Text816"
        Me.Text816.Size = New System.Drawing.Size(58, 22)
        Me.Text816.TabIndex = 13718
        Me.Text816.text = "TextBox1"
        Me.Text816.Visible = False
        '
        'Text815
        '
        Me.Text815.Location = New System.Drawing.Point(510, 512)
        Me.Text815.Margin = New System.Windows.Forms.Padding(0)
        Me.Text815.Name = "Text815"
        Me.Text815.Size = New System.Drawing.Size(58, 22)
        Me.Text815.TabIndex = 13717
        Me.Text815.text = "TextBox1"
        Me.Text815.Visible = False
        '
        'Text814
        '
        Me.Text814.Location = New System.Drawing.Point(502, 504)
        Me.Text814.Margin = New System.Windows.Forms.Padding(0)
        Me.Text814.Name = "Text814"
        Me.Text814.Size = New System.Drawing.Size(58, 22)
        Me.Text814.TabIndex = 13716
        Me.Text814.text = "TextBox1"
        Me.Text814.Visible = False
        '
        'Text813
        '
        Me.Text813.Location = New System.Drawing.Point(494, 496)
        Me.Text813.Margin = New System.Windows.Forms.Padding(0)
        Me.Text813.Name = "Text813"
        Me.Text813.Size = New System.Drawing.Size(58, 22)
        Me.Text813.TabIndex = 13715
        Me.Text813.text = "TextBox1"
        Me.Text813.Visible = False
        '
        'Text611
        '
        Me.Text611.Location = New System.Drawing.Point(486, 488)
        Me.Text611.Margin = New System.Windows.Forms.Padding(0)
        Me.Text611.Name = "Text611"
        Me.Text611.Size = New System.Drawing.Size(58, 22)
        Me.Text611.TabIndex = 13714
        Me.Text611.text = "TextBox1"
        Me.Text611.Visible = False
        '
        'Text812
        '
        Me.Text812.Location = New System.Drawing.Point(478, 480)
        Me.Text812.Margin = New System.Windows.Forms.Padding(0)
        Me.Text812.Name = "Text812"
        Me.Text812.Size = New System.Drawing.Size(58, 22)
        Me.Text812.TabIndex = 13713
        Me.Text812.text = "TextBox1"
        Me.Text812.Visible = False
        '
        'Text811
        '
        Me.Text811.Location = New System.Drawing.Point(470, 472)
        Me.Text811.Margin = New System.Windows.Forms.Padding(0)
        Me.Text811.Name = "Text811"
        Me.Text811.Size = New System.Drawing.Size(58, 22)
        Me.Text811.TabIndex = 13712
        Me.Text811.text = "TextBox1"
        Me.Text811.Visible = False
        '
        'Text810
        '
        Me.Text810.Location = New System.Drawing.Point(462, 464)
        Me.Text810.Margin = New System.Windows.Forms.Padding(0)
        Me.Text810.Name = "Text810"
        Me.Text810.Size = New System.Drawing.Size(58, 22)
        Me.Text810.TabIndex = 13711
        Me.Text810.text = "TextBox1"
        Me.Text810.Visible = False
        '
        'Text89
        '
        Me.Text89.Location = New System.Drawing.Point(454, 456)
        Me.Text89.Margin = New System.Windows.Forms.Padding(0)
        Me.Text89.Name = "Text89"
        Me.Text89.Size = New System.Drawing.Size(58, 22)
        Me.Text89.TabIndex = 13710
        Me.Text89.text = "TextBox1"
        Me.Text89.Visible = False
        '
        'Text88
        '
        Me.Text88.Location = New System.Drawing.Point(446, 448)
        Me.Text88.Margin = New System.Windows.Forms.Padding(0)
        Me.Text88.Name = "Text88"
        Me.Text88.Size = New System.Drawing.Size(58, 22)
        Me.Text88.TabIndex = 13709
        Me.Text88.text = "TextBox1"
        Me.Text88.Visible = False
        '
        'Text87
        '
        Me.Text87.Location = New System.Drawing.Point(438, 440)
        Me.Text87.Margin = New System.Windows.Forms.Padding(0)
        Me.Text87.Name = "Text87"
        Me.Text87.Size = New System.Drawing.Size(58, 22)
        Me.Text87.TabIndex = 13708
        Me.Text87.text = "TextBox1"
        Me.Text87.Visible = False
        '
        'Text86
        '
        Me.Text86.Location = New System.Drawing.Point(430, 432)
        Me.Text86.Margin = New System.Windows.Forms.Padding(0)
        Me.Text86.Name = "Text86"
        Me.Text86.Size = New System.Drawing.Size(58, 22)
        Me.Text86.TabIndex = 13707
        Me.Text86.text = "TextBox1"
        Me.Text86.Visible = False
        '
        'Pic1
        '
        Me.Pic1.Location = New System.Drawing.Point(238, 96)
        Me.Pic1.Margin = New System.Windows.Forms.Padding(0)
        Me.Pic1.Name = "Pic1"
        Me.Pic1.Size = New System.Drawing.Size(47, 43)
        Me.Pic1.TabIndex = 13706
        Me.Pic1.TabStop = False
        Me.Pic1.Visible = False
        '
        'CmdChoose2
        '
        Me.CmdChoose2.Location = New System.Drawing.Point(353, 360)
        Me.CmdChoose2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose2.Name = "CmdChoose2"
        Me.CmdChoose2.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose2.TabIndex = 13705
        Me.CmdChoose2.Text = "Button1"
        Me.CmdChoose2.UseVisualStyleBackColor = True
        Me.CmdChoose2.Visible = False
        '
        'CmdChoose1
        '
        Me.CmdChoose1.Location = New System.Drawing.Point(345, 352)
        Me.CmdChoose1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose1.Name = "CmdChoose1"
        Me.CmdChoose1.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose1.TabIndex = 13704
        Me.CmdChoose1.Text = "Button1"
        Me.CmdChoose1.UseVisualStyleBackColor = True
        Me.CmdChoose1.Visible = False
        '
        'CmdChoose0
        '
        Me.CmdChoose0.Location = New System.Drawing.Point(303, 225)
        Me.CmdChoose0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoose0.Name = "CmdChoose0"
        Me.CmdChoose0.Size = New System.Drawing.Size(68, 22)
        Me.CmdChoose0.TabIndex = 13703
        Me.CmdChoose0.Text = "CmdChoose0"
        Me.CmdChoose0.UseVisualStyleBackColor = True
        Me.CmdChoose0.Visible = False
        '
        'Text620
        '
        Me.Text620.Location = New System.Drawing.Point(422, 424)
        Me.Text620.Margin = New System.Windows.Forms.Padding(0)
        Me.Text620.Name = "Text620"
        Me.Text620.Size = New System.Drawing.Size(58, 22)
        Me.Text620.TabIndex = 13702
        Me.Text620.text = "TextBox1"
        Me.Text620.Visible = False
        '
        'Text619
        '
        Me.Text619.Location = New System.Drawing.Point(414, 416)
        Me.Text619.Margin = New System.Windows.Forms.Padding(0)
        Me.Text619.Name = "Text619"
        Me.Text619.Size = New System.Drawing.Size(58, 22)
        Me.Text619.TabIndex = 13701
        Me.Text619.text = "TextBox1"
        Me.Text619.Visible = False
        '
        'Text618
        '
        Me.Text618.Location = New System.Drawing.Point(406, 408)
        Me.Text618.Margin = New System.Windows.Forms.Padding(0)
        Me.Text618.Name = "Text618"
        Me.Text618.Size = New System.Drawing.Size(58, 22)
        Me.Text618.TabIndex = 13700
        Me.Text618.text = "TextBox1"
        Me.Text618.Visible = False
        '
        'Text617
        '
        Me.Text617.Location = New System.Drawing.Point(398, 400)
        Me.Text617.Margin = New System.Windows.Forms.Padding(0)
        Me.Text617.Name = "Text617"
        Me.Text617.Size = New System.Drawing.Size(58, 22)
        Me.Text617.TabIndex = 13699
        Me.Text617.text = "TextBox1"
        Me.Text617.Visible = False
        '
        'Text616
        '
        Me.Text616.Location = New System.Drawing.Point(390, 392)
        Me.Text616.Margin = New System.Windows.Forms.Padding(0)
        Me.Text616.Name = "Text616"
        Me.Text616.Size = New System.Drawing.Size(58, 22)
        Me.Text616.TabIndex = 13698
        Me.Text616.text = "TextBox1"
        Me.Text616.Visible = False
        '
        'Text615
        '
        Me.Text615.Location = New System.Drawing.Point(382, 384)
        Me.Text615.Margin = New System.Windows.Forms.Padding(0)
        Me.Text615.Name = "Text615"
        Me.Text615.Size = New System.Drawing.Size(58, 22)
        Me.Text615.TabIndex = 13697
        Me.Text615.text = "TextBox1"
        Me.Text615.Visible = False
        '
        'Text614
        '
        Me.Text614.Location = New System.Drawing.Point(374, 376)
        Me.Text614.Margin = New System.Windows.Forms.Padding(0)
        Me.Text614.Name = "Text614"
        Me.Text614.Size = New System.Drawing.Size(58, 22)
        Me.Text614.TabIndex = 13696
        Me.Text614.text = "TextBox1"
        Me.Text614.Visible = False
        '
        'Text613
        '
        Me.Text613.Location = New System.Drawing.Point(366, 368)
        Me.Text613.Margin = New System.Windows.Forms.Padding(0)
        Me.Text613.Name = "Text613"
        Me.Text613.Size = New System.Drawing.Size(58, 22)
        Me.Text613.TabIndex = 13695
        Me.Text613.text = "TextBox1"
        Me.Text613.Visible = False
        '
        'Text612
        '
        Me.Text612.Location = New System.Drawing.Point(358, 360)
        Me.Text612.Margin = New System.Windows.Forms.Padding(0)
        Me.Text612.Name = "Text612"
        Me.Text612.Size = New System.Drawing.Size(58, 22)
        Me.Text612.TabIndex = 13694
        Me.Text612.text = "TextBox1"
        Me.Text612.Visible = False
        '
        'TextB611
        '
        Me.TextB611.Location = New System.Drawing.Point(350, 352)
        Me.TextB611.Margin = New System.Windows.Forms.Padding(0)
        Me.TextB611.Name = "TextB611"
        Me.TextB611.Size = New System.Drawing.Size(58, 22)
        Me.TextB611.TabIndex = 13693
        Me.TextB611.text = "TextBox1"
        Me.TextB611.Visible = False
        '
        'FramKind
        '
        Me.FramKind.Controls.Add(Me.Optkind4)
        Me.FramKind.Controls.Add(Me.OptKind3)
        Me.FramKind.Controls.Add(Me.OptKind2)
        Me.FramKind.Controls.Add(Me.OptKind1)
        Me.FramKind.Controls.Add(Me.OptKind0)
        Me.FramKind.Location = New System.Drawing.Point(511, -7)
        Me.FramKind.Margin = New System.Windows.Forms.Padding(0)
        Me.FramKind.Name = "FramKind"
        Me.FramKind.Padding = New System.Windows.Forms.Padding(0)
        Me.FramKind.Size = New System.Drawing.Size(89, 58)
        Me.FramKind.TabIndex = 13301
        Me.FramKind.TabStop = False
        Me.FramKind.Text = "FramKind"
        Me.FramKind.Visible = False
        '
        'TxtNbr5
        '
        Me.TxtNbr5.Location = New System.Drawing.Point(45, 47)
        Me.TxtNbr5.Name = "TxtNbr5"
        Me.TxtNbr5.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr5.TabIndex = 13300
        Me.TxtNbr5.text = "TextBox1"
        Me.TxtNbr5.Visible = False
        '
        'TxtNbr4
        '
        Me.TxtNbr4.Location = New System.Drawing.Point(37, 39)
        Me.TxtNbr4.Name = "TxtNbr4"
        Me.TxtNbr4.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr4.TabIndex = 13299
        Me.TxtNbr4.text = "TextBox1"
        Me.TxtNbr4.Visible = False
        '
        'TxtNbr3
        '
        Me.TxtNbr3.Location = New System.Drawing.Point(29, 31)
        Me.TxtNbr3.Name = "TxtNbr3"
        Me.TxtNbr3.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr3.TabIndex = 13298
        Me.TxtNbr3.text = "TextBox1"
        Me.TxtNbr3.Visible = False
        '
        'TxtNbr2
        '
        Me.TxtNbr2.Location = New System.Drawing.Point(21, 23)
        Me.TxtNbr2.Name = "TxtNbr2"
        Me.TxtNbr2.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr2.TabIndex = 13297
        Me.TxtNbr2.text = "TextBox1"
        Me.TxtNbr2.Visible = False
        '
        'TxtNbr1
        '
        Me.TxtNbr1.Location = New System.Drawing.Point(13, 15)
        Me.TxtNbr1.Name = "TxtNbr1"
        Me.TxtNbr1.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr1.TabIndex = 13296
        Me.TxtNbr1.text = "TextBox1"
        Me.TxtNbr1.Visible = False
        '
        'Cmd120
        '
        Me.Cmd120.Location = New System.Drawing.Point(566, 572)
        Me.Cmd120.Name = "Cmd120"
        Me.Cmd120.Size = New System.Drawing.Size(59, 18)
        Me.Cmd120.TabIndex = 13295
        Me.Cmd120.Text = "Button1"
        Me.Cmd120.UseVisualStyleBackColor = True
        Me.Cmd120.Visible = False
        '
        'Cmd119
        '
        Me.Cmd119.Location = New System.Drawing.Point(558, 564)
        Me.Cmd119.Name = "Cmd119"
        Me.Cmd119.Size = New System.Drawing.Size(59, 18)
        Me.Cmd119.TabIndex = 13294
        Me.Cmd119.Text = "Button1"
        Me.Cmd119.UseVisualStyleBackColor = True
        Me.Cmd119.Visible = False
        '
        'Cmd118
        '
        Me.Cmd118.Location = New System.Drawing.Point(550, 556)
        Me.Cmd118.Name = "Cmd118"
        Me.Cmd118.Size = New System.Drawing.Size(59, 18)
        Me.Cmd118.TabIndex = 13293
        Me.Cmd118.Text = "Button1"
        Me.Cmd118.UseVisualStyleBackColor = True
        Me.Cmd118.Visible = False
        '
        'Cmd117
        '
        Me.Cmd117.Location = New System.Drawing.Point(542, 548)
        Me.Cmd117.Name = "Cmd117"
        Me.Cmd117.Size = New System.Drawing.Size(59, 18)
        Me.Cmd117.TabIndex = 13292
        Me.Cmd117.Text = "Button1"
        Me.Cmd117.UseVisualStyleBackColor = True
        Me.Cmd117.Visible = False
        '
        'Cmd116
        '
        Me.Cmd116.Location = New System.Drawing.Point(534, 540)
        Me.Cmd116.Name = "Cmd116"
        Me.Cmd116.Size = New System.Drawing.Size(59, 18)
        Me.Cmd116.TabIndex = 13291
        Me.Cmd116.Text = "Button1"
        Me.Cmd116.UseVisualStyleBackColor = True
        Me.Cmd116.Visible = False
        '
        'Cmd115
        '
        Me.Cmd115.Location = New System.Drawing.Point(526, 532)
        Me.Cmd115.Name = "Cmd115"
        Me.Cmd115.Size = New System.Drawing.Size(59, 18)
        Me.Cmd115.TabIndex = 13290
        Me.Cmd115.Text = "Button1"
        Me.Cmd115.UseVisualStyleBackColor = True
        Me.Cmd115.Visible = False
        '
        'Cmd114
        '
        Me.Cmd114.Location = New System.Drawing.Point(518, 524)
        Me.Cmd114.Name = "Cmd114"
        Me.Cmd114.Size = New System.Drawing.Size(59, 18)
        Me.Cmd114.TabIndex = 13289
        Me.Cmd114.Text = "Button1"
        Me.Cmd114.UseVisualStyleBackColor = True
        Me.Cmd114.Visible = False
        '
        'Cmd113
        '
        Me.Cmd113.Location = New System.Drawing.Point(510, 516)
        Me.Cmd113.Name = "Cmd113"
        Me.Cmd113.Size = New System.Drawing.Size(59, 18)
        Me.Cmd113.TabIndex = 13288
        Me.Cmd113.Text = "Button1"
        Me.Cmd113.UseVisualStyleBackColor = True
        Me.Cmd113.Visible = False
        '
        'Cmd112
        '
        Me.Cmd112.Location = New System.Drawing.Point(502, 508)
        Me.Cmd112.Name = "Cmd112"
        Me.Cmd112.Size = New System.Drawing.Size(59, 18)
        Me.Cmd112.TabIndex = 13287
        Me.Cmd112.Text = "Button1"
        Me.Cmd112.UseVisualStyleBackColor = True
        Me.Cmd112.Visible = False
        '
        'Cmd111
        '
        Me.Cmd111.Location = New System.Drawing.Point(494, 500)
        Me.Cmd111.Name = "Cmd111"
        Me.Cmd111.Size = New System.Drawing.Size(59, 18)
        Me.Cmd111.TabIndex = 13286
        Me.Cmd111.Text = "Button1"
        Me.Cmd111.UseVisualStyleBackColor = True
        Me.Cmd111.Visible = False
        '
        'Cmd110
        '
        Me.Cmd110.Location = New System.Drawing.Point(486, 492)
        Me.Cmd110.Name = "Cmd110"
        Me.Cmd110.Size = New System.Drawing.Size(59, 18)
        Me.Cmd110.TabIndex = 13285
        Me.Cmd110.Text = "Button1"
        Me.Cmd110.UseVisualStyleBackColor = True
        Me.Cmd110.Visible = False
        '
        'Cmd19
        '
        Me.Cmd19.Location = New System.Drawing.Point(478, 484)
        Me.Cmd19.Name = "Cmd19"
        Me.Cmd19.Size = New System.Drawing.Size(59, 18)
        Me.Cmd19.TabIndex = 13284
        Me.Cmd19.Text = "Button1"
        Me.Cmd19.UseVisualStyleBackColor = True
        Me.Cmd19.Visible = False
        '
        'Cmd18
        '
        Me.Cmd18.Location = New System.Drawing.Point(470, 476)
        Me.Cmd18.Name = "Cmd18"
        Me.Cmd18.Size = New System.Drawing.Size(59, 18)
        Me.Cmd18.TabIndex = 13283
        Me.Cmd18.Text = "Button1"
        Me.Cmd18.UseVisualStyleBackColor = True
        Me.Cmd18.Visible = False
        '
        'Cmd17
        '
        Me.Cmd17.Location = New System.Drawing.Point(462, 468)
        Me.Cmd17.Name = "Cmd17"
        Me.Cmd17.Size = New System.Drawing.Size(59, 18)
        Me.Cmd17.TabIndex = 13282
        Me.Cmd17.Text = "Button1"
        Me.Cmd17.UseVisualStyleBackColor = True
        Me.Cmd17.Visible = False
        '
        'Cmd16
        '
        Me.Cmd16.Location = New System.Drawing.Point(454, 460)
        Me.Cmd16.Name = "Cmd16"
        Me.Cmd16.Size = New System.Drawing.Size(59, 18)
        Me.Cmd16.TabIndex = 13281
        Me.Cmd16.Text = "Button1"
        Me.Cmd16.UseVisualStyleBackColor = True
        Me.Cmd16.Visible = False
        '
        'Cmd15
        '
        Me.Cmd15.Location = New System.Drawing.Point(446, 452)
        Me.Cmd15.Name = "Cmd15"
        Me.Cmd15.Size = New System.Drawing.Size(59, 18)
        Me.Cmd15.TabIndex = 13280
        Me.Cmd15.Text = "Button1"
        Me.Cmd15.UseVisualStyleBackColor = True
        Me.Cmd15.Visible = False
        '
        'Cmd14
        '
        Me.Cmd14.Location = New System.Drawing.Point(438, 444)
        Me.Cmd14.Name = "Cmd14"
        Me.Cmd14.Size = New System.Drawing.Size(59, 18)
        Me.Cmd14.TabIndex = 13279
        Me.Cmd14.Text = "Button1"
        Me.Cmd14.UseVisualStyleBackColor = True
        Me.Cmd14.Visible = False
        '
        'Cmd13
        '
        Me.Cmd13.Location = New System.Drawing.Point(430, 436)
        Me.Cmd13.Name = "Cmd13"
        Me.Cmd13.Size = New System.Drawing.Size(59, 18)
        Me.Cmd13.TabIndex = 13278
        Me.Cmd13.Text = "Button1"
        Me.Cmd13.UseVisualStyleBackColor = True
        Me.Cmd13.Visible = False
        '
        'Cmd12
        '
        Me.Cmd12.Location = New System.Drawing.Point(422, 428)
        Me.Cmd12.Name = "Cmd12"
        Me.Cmd12.Size = New System.Drawing.Size(59, 18)
        Me.Cmd12.TabIndex = 13277
        Me.Cmd12.Text = "Button1"
        Me.Cmd12.UseVisualStyleBackColor = True
        Me.Cmd12.Visible = False
        '
        'Cmd11
        '
        Me.Cmd11.Location = New System.Drawing.Point(414, 420)
        Me.Cmd11.Name = "Cmd11"
        Me.Cmd11.Size = New System.Drawing.Size(59, 18)
        Me.Cmd11.TabIndex = 13276
        Me.Cmd11.Text = "Button1"
        Me.Cmd11.UseVisualStyleBackColor = True
        Me.Cmd11.Visible = False
        '
        'Cmd010
        '
        Me.Cmd010.Location = New System.Drawing.Point(406, 412)
        Me.Cmd010.Name = "Cmd010"
        Me.Cmd010.Size = New System.Drawing.Size(59, 18)
        Me.Cmd010.TabIndex = 13275
        Me.Cmd010.Text = "Button1"
        Me.Cmd010.UseVisualStyleBackColor = True
        Me.Cmd010.Visible = False
        '
        'Cmd09
        '
        Me.Cmd09.Location = New System.Drawing.Point(398, 404)
        Me.Cmd09.Name = "Cmd09"
        Me.Cmd09.Size = New System.Drawing.Size(59, 18)
        Me.Cmd09.TabIndex = 13274
        Me.Cmd09.Text = "Button1"
        Me.Cmd09.UseVisualStyleBackColor = True
        Me.Cmd09.Visible = False
        '
        'Cmd07
        '
        Me.Cmd07.Location = New System.Drawing.Point(390, 396)
        Me.Cmd07.Name = "Cmd07"
        Me.Cmd07.Size = New System.Drawing.Size(59, 18)
        Me.Cmd07.TabIndex = 13273
        Me.Cmd07.Text = "Button1"
        Me.Cmd07.UseVisualStyleBackColor = True
        Me.Cmd07.Visible = False
        '
        'Cmd06
        '
        Me.Cmd06.Location = New System.Drawing.Point(382, 388)
        Me.Cmd06.Name = "Cmd06"
        Me.Cmd06.Size = New System.Drawing.Size(59, 18)
        Me.Cmd06.TabIndex = 13272
        Me.Cmd06.Text = "Button1"
        Me.Cmd06.UseVisualStyleBackColor = True
        Me.Cmd06.Visible = False
        '
        'Cmd05
        '
        Me.Cmd05.Location = New System.Drawing.Point(374, 380)
        Me.Cmd05.Name = "Cmd05"
        Me.Cmd05.Size = New System.Drawing.Size(59, 18)
        Me.Cmd05.TabIndex = 13271
        Me.Cmd05.Text = "Button1"
        Me.Cmd05.UseVisualStyleBackColor = True
        Me.Cmd05.Visible = False
        '
        'Cmd04
        '
        Me.Cmd04.Location = New System.Drawing.Point(366, 372)
        Me.Cmd04.Name = "Cmd04"
        Me.Cmd04.Size = New System.Drawing.Size(59, 18)
        Me.Cmd04.TabIndex = 13270
        Me.Cmd04.Text = "Button1"
        Me.Cmd04.UseVisualStyleBackColor = True
        Me.Cmd04.Visible = False
        '
        'Cmd03
        '
        Me.Cmd03.Location = New System.Drawing.Point(358, 364)
        Me.Cmd03.Name = "Cmd03"
        Me.Cmd03.Size = New System.Drawing.Size(59, 18)
        Me.Cmd03.TabIndex = 13269
        Me.Cmd03.Text = "Button1"
        Me.Cmd03.UseVisualStyleBackColor = True
        Me.Cmd03.Visible = False
        '
        'Cmd02
        '
        Me.Cmd02.Location = New System.Drawing.Point(350, 356)
        Me.Cmd02.Name = "Cmd02"
        Me.Cmd02.Size = New System.Drawing.Size(59, 18)
        Me.Cmd02.TabIndex = 13268
        Me.Cmd02.Text = "Button1"
        Me.Cmd02.UseVisualStyleBackColor = True
        Me.Cmd02.Visible = False
        '
        'Cmd01
        '
        Me.Cmd01.Location = New System.Drawing.Point(342, 348)
        Me.Cmd01.Name = "Cmd01"
        Me.Cmd01.Size = New System.Drawing.Size(59, 18)
        Me.Cmd01.TabIndex = 13267
        Me.Cmd01.Text = "Button1"
        Me.Cmd01.UseVisualStyleBackColor = True
        Me.Cmd01.Visible = False
        '
        'CmdReturn5
        '
        Me.CmdReturn5.Location = New System.Drawing.Point(367, 380)
        Me.CmdReturn5.Name = "CmdReturn5"
        Me.CmdReturn5.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn5.TabIndex = 13266
        Me.CmdReturn5.Text = "Button1"
        Me.CmdReturn5.UseVisualStyleBackColor = True
        Me.CmdReturn5.Visible = False
        '
        'CmdReturn4
        '
        Me.CmdReturn4.Location = New System.Drawing.Point(359, 372)
        Me.CmdReturn4.Name = "CmdReturn4"
        Me.CmdReturn4.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn4.TabIndex = 13265
        Me.CmdReturn4.Text = "Button1"
        Me.CmdReturn4.UseVisualStyleBackColor = True
        Me.CmdReturn4.Visible = False
        '
        'CmdReturn3
        '
        Me.CmdReturn3.Location = New System.Drawing.Point(351, 364)
        Me.CmdReturn3.Name = "CmdReturn3"
        Me.CmdReturn3.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn3.TabIndex = 13264
        Me.CmdReturn3.Text = "Button1"
        Me.CmdReturn3.UseVisualStyleBackColor = True
        Me.CmdReturn3.Visible = False
        '
        'CmdReturn2
        '
        Me.CmdReturn2.Location = New System.Drawing.Point(343, 356)
        Me.CmdReturn2.Name = "CmdReturn2"
        Me.CmdReturn2.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn2.TabIndex = 13263
        Me.CmdReturn2.Text = "Button1"
        Me.CmdReturn2.UseVisualStyleBackColor = True
        Me.CmdReturn2.Visible = False
        '
        'CmdReturn1
        '
        Me.CmdReturn1.Location = New System.Drawing.Point(335, 348)
        Me.CmdReturn1.Name = "CmdReturn1"
        Me.CmdReturn1.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn1.TabIndex = 13262
        Me.CmdReturn1.Text = "Button1"
        Me.CmdReturn1.UseVisualStyleBackColor = True
        Me.CmdReturn1.Visible = False
        '
        'Cmd10
        '
        Me.Cmd10.Location = New System.Drawing.Point(371, 79)
        Me.Cmd10.Name = "Cmd10"
        Me.Cmd10.Size = New System.Drawing.Size(59, 18)
        Me.Cmd10.TabIndex = 13261
        Me.Cmd10.Text = "Cmd10"
        Me.Cmd10.UseVisualStyleBackColor = True
        Me.Cmd10.Visible = False
        '
        'Cmd00
        '
        Me.Cmd00.Location = New System.Drawing.Point(375, 55)
        Me.Cmd00.Name = "Cmd00"
        Me.Cmd00.Size = New System.Drawing.Size(59, 18)
        Me.Cmd00.TabIndex = 13260
        Me.Cmd00.Text = "Cmd00"
        Me.Cmd00.UseVisualStyleBackColor = True
        Me.Cmd00.Visible = False
        '
        'PicItem
        '
        Me.PicItem.Location = New System.Drawing.Point(212, 45)
        Me.PicItem.Name = "PicItem"
        Me.PicItem.Size = New System.Drawing.Size(72, 43)
        Me.PicItem.TabIndex = 13259
        Me.PicItem.TabStop = False
        Me.PicItem.Visible = False
        '
        'TxtNbr0
        '
        Me.TxtNbr0.Location = New System.Drawing.Point(225, 3)
        Me.TxtNbr0.Name = "TxtNbr0"
        Me.TxtNbr0.Size = New System.Drawing.Size(60, 22)
        Me.TxtNbr0.TabIndex = 13258
        Me.TxtNbr0.text = "TxtNbr0"
        Me.TxtNbr0.Visible = False
        '
        'CmdPiOdr
        '
        Me.CmdPiOdr.Location = New System.Drawing.Point(300, 194)
        Me.CmdPiOdr.Name = "CmdPiOdr"
        Me.CmdPiOdr.Size = New System.Drawing.Size(71, 23)
        Me.CmdPiOdr.TabIndex = 13257
        Me.CmdPiOdr.Text = "CmdPiOdr"
        Me.CmdPiOdr.UseVisualStyleBackColor = True
        Me.CmdPiOdr.Visible = False
        '
        'TextF2
        '
        Me.TextF2.Location = New System.Drawing.Point(297, 163)
        Me.TextF2.Name = "TextF2"
        Me.TextF2.Size = New System.Drawing.Size(69, 22)
        Me.TextF2.TabIndex = 13256
        Me.TextF2.text = "TextF2"
        Me.TextF2.Visible = False
        '
        'TextQtNo
        '
        Me.TextQtNo.Location = New System.Drawing.Point(298, 133)
        Me.TextQtNo.Name = "TextQtNo"
        Me.TextQtNo.Size = New System.Drawing.Size(64, 22)
        Me.TextQtNo.TabIndex = 13255
        Me.TextQtNo.text = "TextQtNo"
        Me.TextQtNo.Visible = False
        '
        'TextPcnt
        '
        Me.TextPcnt.Location = New System.Drawing.Point(297, 104)
        Me.TextPcnt.Name = "TextPcnt"
        Me.TextPcnt.Size = New System.Drawing.Size(68, 22)
        Me.TextPcnt.TabIndex = 13254
        Me.TextPcnt.text = "TxtPcnt"
        Me.TextPcnt.Visible = False
        '
        'TxtCstm
        '
        Me.TxtCstm.Location = New System.Drawing.Point(295, 75)
        Me.TxtCstm.Name = "TxtCstm"
        Me.TxtCstm.Size = New System.Drawing.Size(64, 22)
        Me.TxtCstm.TabIndex = 13253
        Me.TxtCstm.text = "TxtCstm"
        Me.TxtCstm.Visible = False
        '
        'TxtCnty
        '
        Me.TxtCnty.Location = New System.Drawing.Point(295, 51)
        Me.TxtCnty.Name = "TxtCnty"
        Me.TxtCnty.Size = New System.Drawing.Size(65, 22)
        Me.TxtCnty.TabIndex = 13252
        Me.TxtCnty.text = "TxtCnty"
        Me.TxtCnty.Visible = False
        '
        'CmdSave
        '
        Me.CmdSave.Location = New System.Drawing.Point(293, 26)
        Me.CmdSave.Name = "CmdSave"
        Me.CmdSave.Size = New System.Drawing.Size(66, 22)
        Me.CmdSave.TabIndex = 13251
        Me.CmdSave.Text = "CmdSave"
        Me.CmdSave.UseVisualStyleBackColor = True
        Me.CmdSave.Visible = False
        '
        'CmdReturn0
        '
        Me.CmdReturn0.Location = New System.Drawing.Point(291, 3)
        Me.CmdReturn0.Name = "CmdReturn0"
        Me.CmdReturn0.Size = New System.Drawing.Size(73, 18)
        Me.CmdReturn0.TabIndex = 13250
        Me.CmdReturn0.Text = "CmdReturn0"
        Me.CmdReturn0.UseVisualStyleBackColor = True
        Me.CmdReturn0.Visible = False
        '
        'CmdJalrinex
        '
        Me.CmdJalrinex.Location = New System.Drawing.Point(372, 104)
        Me.CmdJalrinex.Name = "CmdJalrinex"
        Me.CmdJalrinex.Size = New System.Drawing.Size(59, 21)
        Me.CmdJalrinex.TabIndex = 13249
        Me.CmdJalrinex.Text = "CmdJalrinex"
        Me.CmdJalrinex.UseVisualStyleBackColor = True
        Me.CmdJalrinex.Visible = False
        '
        'CmdPrtA
        '
        Me.CmdPrtA.Location = New System.Drawing.Point(383, 269)
        Me.CmdPrtA.Name = "CmdPrtA"
        Me.CmdPrtA.Size = New System.Drawing.Size(57, 18)
        Me.CmdPrtA.TabIndex = 13248
        Me.CmdPrtA.Text = "CmdPrtA"
        Me.CmdPrtA.UseVisualStyleBackColor = True
        Me.CmdPrtA.Visible = False
        '
        'CmdPrt
        '
        Me.CmdPrt.Location = New System.Drawing.Point(379, 252)
        Me.CmdPrt.Name = "CmdPrt"
        Me.CmdPrt.Size = New System.Drawing.Size(63, 21)
        Me.CmdPrt.TabIndex = 13247
        Me.CmdPrt.Text = "CmdPrt"
        Me.CmdPrt.UseVisualStyleBackColor = True
        Me.CmdPrt.Visible = False
        '
        'CmdPict
        '
        Me.CmdPict.Location = New System.Drawing.Point(378, 226)
        Me.CmdPict.Name = "CmdPict"
        Me.CmdPict.Size = New System.Drawing.Size(63, 20)
        Me.CmdPict.TabIndex = 13246
        Me.CmdPict.Text = "CmdPict"
        Me.CmdPict.UseVisualStyleBackColor = True
        Me.CmdPict.Visible = False
        '
        'CmdOdQtSt0
        '
        Me.CmdOdQtSt0.Location = New System.Drawing.Point(375, 204)
        Me.CmdOdQtSt0.Name = "CmdOdQtSt0"
        Me.CmdOdQtSt0.Size = New System.Drawing.Size(66, 16)
        Me.CmdOdQtSt0.TabIndex = 13245
        Me.CmdOdQtSt0.Text = "CmdOdQtSt0"
        Me.CmdOdQtSt0.UseVisualStyleBackColor = True
        Me.CmdOdQtSt0.Visible = False
        '
        'CmdItmCsRec
        '
        Me.CmdItmCsRec.Location = New System.Drawing.Point(375, 178)
        Me.CmdItmCsRec.Name = "CmdItmCsRec"
        Me.CmdItmCsRec.Size = New System.Drawing.Size(69, 19)
        Me.CmdItmCsRec.TabIndex = 13244
        Me.CmdItmCsRec.Text = "CmdItmCsRec"
        Me.CmdItmCsRec.UseVisualStyleBackColor = True
        Me.CmdItmCsRec.Visible = False
        '
        'CmdHiLowRtn
        '
        Me.CmdHiLowRtn.Location = New System.Drawing.Point(371, 153)
        Me.CmdHiLowRtn.Name = "CmdHiLowRtn"
        Me.CmdHiLowRtn.Size = New System.Drawing.Size(73, 19)
        Me.CmdHiLowRtn.TabIndex = 13243
        Me.CmdHiLowRtn.Text = "CmdHiLowRtn"
        Me.CmdHiLowRtn.UseVisualStyleBackColor = True
        Me.CmdHiLowRtn.Visible = False
        '
        'CmdEnd
        '
        Me.CmdEnd.Location = New System.Drawing.Point(371, 129)
        Me.CmdEnd.Name = "CmdEnd"
        Me.CmdEnd.Size = New System.Drawing.Size(59, 18)
        Me.CmdEnd.TabIndex = 13242
        Me.CmdEnd.Text = "CmdEnd"
        Me.CmdEnd.UseVisualStyleBackColor = True
        Me.CmdEnd.Visible = False
        '
        'ChkToDes
        '
        Me.ChkToDes.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDes.AutoSize = True
        Me.ChkToDes.Location = New System.Drawing.Point(367, 32)
        Me.ChkToDes.Name = "ChkToDes"
        Me.ChkToDes.Size = New System.Drawing.Size(63, 22)
        Me.ChkToDes.TabIndex = 13241
        Me.ChkToDes.Text = "ChkToDes"
        Me.ChkToDes.UseVisualStyleBackColor = True
        Me.ChkToDes.Visible = False
        '
        'ChkToDbs
        '
        Me.ChkToDbs.Appearance = System.Windows.Forms.Appearance.Button
        Me.ChkToDbs.AutoSize = True
        Me.ChkToDbs.Location = New System.Drawing.Point(370, 5)
        Me.ChkToDbs.Name = "ChkToDbs"
        Me.ChkToDbs.Size = New System.Drawing.Size(63, 22)
        Me.ChkToDbs.TabIndex = 13240
        Me.ChkToDbs.Text = "ChkToDbs"
        Me.ChkToDbs.UseVisualStyleBackColor = True
        Me.ChkToDbs.Visible = False
        '
        'Text85
        '
        Me.Text85.Location = New System.Drawing.Point(-11, -9)
        Me.Text85.Margin = New System.Windows.Forms.Padding(0)
        Me.Text85.Name = "Text85"
        Me.Text85.Size = New System.Drawing.Size(58, 22)
        Me.Text85.TabIndex = 13239
        Me.Text85.text = "TextBox1"
        Me.Text85.Visible = False
        '
        'Text84
        '
        Me.Text84.Location = New System.Drawing.Point(-11, -9)
        Me.Text84.Margin = New System.Windows.Forms.Padding(0)
        Me.Text84.Name = "Text84"
        Me.Text84.Size = New System.Drawing.Size(58, 22)
        Me.Text84.TabIndex = 13238
        Me.Text84.text = "TextBox4"
        Me.Text84.Visible = False
        '
        'Text83
        '
        Me.Text83.Location = New System.Drawing.Point(-11, -9)
        Me.Text83.Margin = New System.Windows.Forms.Padding(0)
        Me.Text83.Name = "Text83"
        Me.Text83.Size = New System.Drawing.Size(58, 22)
        Me.Text83.TabIndex = 13237
        Me.Text83.text = "Text83"
        Me.Text83.Visible = False
        '
        'Text82
        '
        Me.Text82.Location = New System.Drawing.Point(-11, -9)
        Me.Text82.Margin = New System.Windows.Forms.Padding(0)
        Me.Text82.Name = "Text82"
        Me.Text82.Size = New System.Drawing.Size(58, 22)
        Me.Text82.TabIndex = 13236
        Me.Text82.text = "Text82"
        Me.Text82.Visible = False
        '
        'Text81
        '
        Me.Text81.Location = New System.Drawing.Point(-11, -9)
        Me.Text81.Margin = New System.Windows.Forms.Padding(0)
        Me.Text81.Name = "Text81"
        Me.Text81.Size = New System.Drawing.Size(58, 22)
        Me.Text81.TabIndex = 13235
        Me.Text81.text = "Text81"
        Me.Text81.Visible = False
        '
        'Text80
        '
        Me.Text80.Location = New System.Drawing.Point(455, 316)
        Me.Text80.Margin = New System.Windows.Forms.Padding(0)
        Me.Text80.Name = "Text80"
        Me.Text80.Size = New System.Drawing.Size(58, 22)
        Me.Text80.TabIndex = 13234
        Me.Text80.text = "Text80"
        Me.Text80.Visible = False
        '
        'Text720
        '
        Me.Text720.Location = New System.Drawing.Point(-11, -9)
        Me.Text720.Margin = New System.Windows.Forms.Padding(0)
        Me.Text720.Name = "Text720"
        Me.Text720.Size = New System.Drawing.Size(58, 22)
        Me.Text720.TabIndex = 13233
        Me.Text720.text = "TextBox1"
        Me.Text720.Visible = False
        '
        'Text719
        '
        Me.Text719.Location = New System.Drawing.Point(-11, -9)
        Me.Text719.Margin = New System.Windows.Forms.Padding(0)
        Me.Text719.Name = "Text719"
        Me.Text719.Size = New System.Drawing.Size(58, 22)
        Me.Text719.TabIndex = 13232
        Me.Text719.text = "TextBox1"
        Me.Text719.Visible = False
        '
        'Text718
        '
        Me.Text718.Location = New System.Drawing.Point(-11, -9)
        Me.Text718.Margin = New System.Windows.Forms.Padding(0)
        Me.Text718.Name = "Text718"
        Me.Text718.Size = New System.Drawing.Size(58, 22)
        Me.Text718.TabIndex = 13231
        Me.Text718.text = "TextBox1"
        Me.Text718.Visible = False
        '
        'Text717
        '
        Me.Text717.Location = New System.Drawing.Point(-11, -9)
        Me.Text717.Margin = New System.Windows.Forms.Padding(0)
        Me.Text717.Name = "Text717"
        Me.Text717.Size = New System.Drawing.Size(58, 22)
        Me.Text717.TabIndex = 13230
        Me.Text717.text = "TextBox1"
        Me.Text717.Visible = False
        '
        'Text716
        '
        Me.Text716.Location = New System.Drawing.Point(-11, -9)
        Me.Text716.Margin = New System.Windows.Forms.Padding(0)
        Me.Text716.Name = "Text716"
        Me.Text716.Size = New System.Drawing.Size(58, 22)
        Me.Text716.TabIndex = 13229
        Me.Text716.text = "TextBox1"
        Me.Text716.Visible = False
        '
        'Text715
        '
        Me.Text715.Location = New System.Drawing.Point(-11, -9)
        Me.Text715.Margin = New System.Windows.Forms.Padding(0)
        Me.Text715.Name = "Text715"
        Me.Text715.Size = New System.Drawing.Size(58, 22)
        Me.Text715.TabIndex = 13228
        Me.Text715.text = "TextBox1"
        Me.Text715.Visible = False
        '
        'Text714
        '
        Me.Text714.Location = New System.Drawing.Point(-11, -9)
        Me.Text714.Margin = New System.Windows.Forms.Padding(0)
        Me.Text714.Name = "Text714"
        Me.Text714.Size = New System.Drawing.Size(58, 22)
        Me.Text714.TabIndex = 13227
        Me.Text714.text = "TextBox1"
        Me.Text714.Visible = False
        '
        'Text713
        '
        Me.Text713.Location = New System.Drawing.Point(-11, -9)
        Me.Text713.Margin = New System.Windows.Forms.Padding(0)
        Me.Text713.Name = "Text713"
        Me.Text713.Size = New System.Drawing.Size(58, 22)
        Me.Text713.TabIndex = 13226
        Me.Text713.text = "TextBox1"
        Me.Text713.Visible = False
        '
        'Text712
        '
        Me.Text712.Location = New System.Drawing.Point(-11, -9)
        Me.Text712.Margin = New System.Windows.Forms.Padding(0)
        Me.Text712.Name = "Text712"
        Me.Text712.Size = New System.Drawing.Size(58, 22)
        Me.Text712.TabIndex = 13225
        Me.Text712.text = "TextBox1"
        Me.Text712.Visible = False
        '
        'Text711
        '
        Me.Text711.Location = New System.Drawing.Point(-11, -9)
        Me.Text711.Margin = New System.Windows.Forms.Padding(0)
        Me.Text711.Name = "Text711"
        Me.Text711.Size = New System.Drawing.Size(58, 22)
        Me.Text711.TabIndex = 13224
        Me.Text711.text = "TextBox1"
        Me.Text711.Visible = False
        '
        'Text710
        '
        Me.Text710.Location = New System.Drawing.Point(-11, -9)
        Me.Text710.Margin = New System.Windows.Forms.Padding(0)
        Me.Text710.Name = "Text710"
        Me.Text710.Size = New System.Drawing.Size(58, 22)
        Me.Text710.TabIndex = 13223
        Me.Text710.text = "TextBox1"
        Me.Text710.Visible = False
        '
        'Text79
        '
        Me.Text79.Location = New System.Drawing.Point(-11, -9)
        Me.Text79.Margin = New System.Windows.Forms.Padding(0)
        Me.Text79.Name = "Text79"
        Me.Text79.Size = New System.Drawing.Size(58, 22)
        Me.Text79.TabIndex = 13222
        Me.Text79.text = "TextBox1"
        Me.Text79.Visible = False
        '
        'Text78
        '
        Me.Text78.Location = New System.Drawing.Point(-11, -9)
        Me.Text78.Margin = New System.Windows.Forms.Padding(0)
        Me.Text78.Name = "Text78"
        Me.Text78.Size = New System.Drawing.Size(58, 22)
        Me.Text78.TabIndex = 13221
        Me.Text78.text = "TextBox1"
        Me.Text78.Visible = False
        '
        'Text77
        '
        Me.Text77.Location = New System.Drawing.Point(-11, -9)
        Me.Text77.Margin = New System.Windows.Forms.Padding(0)
        Me.Text77.Name = "Text77"
        Me.Text77.Size = New System.Drawing.Size(58, 22)
        Me.Text77.TabIndex = 13220
        Me.Text77.text = "TextBox1"
        Me.Text77.Visible = False
        '
        'Text76
        '
        Me.Text76.Location = New System.Drawing.Point(-11, -9)
        Me.Text76.Margin = New System.Windows.Forms.Padding(0)
        Me.Text76.Name = "Text76"
        Me.Text76.Size = New System.Drawing.Size(58, 22)
        Me.Text76.TabIndex = 13219
        Me.Text76.text = "TextBox1"
        Me.Text76.Visible = False
        '
        'Text75
        '
        Me.Text75.Location = New System.Drawing.Point(-11, -9)
        Me.Text75.Margin = New System.Windows.Forms.Padding(0)
        Me.Text75.Name = "Text75"
        Me.Text75.Size = New System.Drawing.Size(58, 22)
        Me.Text75.TabIndex = 13218
        Me.Text75.text = "TextBox1"
        Me.Text75.Visible = False
        '
        'Text74
        '
        Me.Text74.Location = New System.Drawing.Point(-11, -9)
        Me.Text74.Margin = New System.Windows.Forms.Padding(0)
        Me.Text74.Name = "Text74"
        Me.Text74.Size = New System.Drawing.Size(58, 22)
        Me.Text74.TabIndex = 13217
        Me.Text74.text = "TextBox1"
        Me.Text74.Visible = False
        '
        'Text73
        '
        Me.Text73.Location = New System.Drawing.Point(-11, -9)
        Me.Text73.Margin = New System.Windows.Forms.Padding(0)
        Me.Text73.Name = "Text73"
        Me.Text73.Size = New System.Drawing.Size(58, 22)
        Me.Text73.TabIndex = 13216
        Me.Text73.text = "TextBox1"
        Me.Text73.Visible = False
        '
        'Text72
        '
        Me.Text72.Location = New System.Drawing.Point(-11, -9)
        Me.Text72.Margin = New System.Windows.Forms.Padding(0)
        Me.Text72.Name = "Text72"
        Me.Text72.Size = New System.Drawing.Size(58, 22)
        Me.Text72.TabIndex = 13215
        Me.Text72.text = "TextBox1"
        Me.Text72.Visible = False
        '
        'Text71
        '
        Me.Text71.Location = New System.Drawing.Point(-11, -9)
        Me.Text71.Margin = New System.Windows.Forms.Padding(0)
        Me.Text71.Name = "Text71"
        Me.Text71.Size = New System.Drawing.Size(58, 22)
        Me.Text71.TabIndex = 13214
        Me.Text71.text = "TextBox1"
        Me.Text71.Visible = False
        '
        'Text70
        '
        Me.Text70.Location = New System.Drawing.Point(457, 295)
        Me.Text70.Margin = New System.Windows.Forms.Padding(0)
        Me.Text70.Name = "Text70"
        Me.Text70.Size = New System.Drawing.Size(58, 22)
        Me.Text70.TabIndex = 13213
        Me.Text70.text = "Text70"
        Me.Text70.Visible = False
        '
        'Text610
        '
        Me.Text610.Location = New System.Drawing.Point(-11, -9)
        Me.Text610.Margin = New System.Windows.Forms.Padding(0)
    End Sub

End Class
