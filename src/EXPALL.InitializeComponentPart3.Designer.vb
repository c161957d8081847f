Partial Class EXPALL
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.Label11.Location = New System.Drawing.Point(422, 274)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 226
        Me.Label11.Text = "Label1"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(430, 282)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 12)
        Me.Label12.TabIndex = 227
        Me.Label12.Text = "Label1"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(438, 290)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(41, 12)
        Me.Label13.TabIndex = 228
        Me.Label13.Text = "Label1"
        Me.Label13.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(446, 298)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(41, 12)
        Me.Label14.TabIndex = 229
        Me.Label14.Text = "Label1"
        Me.Label14.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(454, 306)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 230
        Me.Label15.Text = "Label1"
        Me.Label15.Visible = False
        '
        'FramDpt
        '
        Me.FramDpt.Controls.Add(Me.Option110)
        Me.FramDpt.Controls.Add(Me.Option19)
        Me.FramDpt.Controls.Add(Me.OPtion18)
        Me.FramDpt.Controls.Add(Me.Option17)
        Me.FramDpt.Controls.Add(Me.Option16)
        Me.FramDpt.Controls.Add(Me.Option15)
        Me.FramDpt.Controls.Add(Me.Option14)
        Me.FramDpt.Controls.Add(Me.Option13)
        Me.FramDpt.Controls.Add(Me.Option12)
        Me.FramDpt.Controls.Add(Me.Option11)
        Me.FramDpt.Controls.Add(Me.Option10)
        Me.FramDpt.Location = New System.Drawing.Point(356, 30)
        Me.FramDpt.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDpt.Name = "FramDpt"
        Me.FramDpt.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDpt.Size = New System.Drawing.Size(100, 77)
        Me.FramDpt.TabIndex = 231
        Me.FramDpt.TabStop = False
        Me.FramDpt.Text = "FramDpt"
        Me.FramDpt.Visible = False
        '
        'Option110
        '
        Me.Option110.AutoSize = True
        Me.Option110.Location = New System.Drawing.Point(3, 30)
        Me.Option110.Margin = New System.Windows.Forms.Padding(0)
        Me.Option110.Name = "Option110"
        Me.Option110.Size = New System.Drawing.Size(95, 16)
        Me.Option110.TabIndex = 10
        Me.Option110.TabStop = True
        Me.Option110.Text = "RadioButton1"
        Me.Option110.UseVisualStyleBackColor = True
        Me.Option110.Visible = False
        '
        'Option19
        '
        Me.Option19.AutoSize = True
        Me.Option19.Location = New System.Drawing.Point(0, 38)
        Me.Option19.Margin = New System.Windows.Forms.Padding(0)
        Me.Option19.Name = "Option19"
        Me.Option19.Size = New System.Drawing.Size(95, 16)
        Me.Option19.TabIndex = 9
        Me.Option19.TabStop = True
        Me.Option19.Text = "RadioButton1"
        Me.Option19.UseVisualStyleBackColor = True
        Me.Option19.Visible = False
        '
        'OPtion18
        '
        Me.OPtion18.AutoSize = True
        Me.OPtion18.Location = New System.Drawing.Point(3, 42)
        Me.OPtion18.Margin = New System.Windows.Forms.Padding(0)
        Me.OPtion18.Name = "OPtion18"
        Me.OPtion18.Size = New System.Drawing.Size(95, 16)
        Me.OPtion18.TabIndex = 8
        Me.OPtion18.TabStop = True
        Me.OPtion18.Text = "RadioButton1"
        Me.OPtion18.UseVisualStyleBackColor = True
        Me.OPtion18.Visible = False
        '
        'Option17
        '
        Me.Option17.AutoSize = True
        Me.Option17.Location = New System.Drawing.Point(3, 42)
        Me.Option17.Margin = New System.Windows.Forms.Padding(0)
        Me.Option17.Name = "Option17"
        Me.Option17.Size = New System.Drawing.Size(95, 16)
        Me.Option17.TabIndex = 7
        Me.Option17.TabStop = True
        Me.Option17.Text = "RadioButton1"
        Me.Option17.UseVisualStyleBackColor = True
        Me.Option17.Visible = False
        '
        'Option16
        '
        Me.Option16.AutoSize = True
        Me.Option16.Location = New System.Drawing.Point(35, 62)
        Me.Option16.Margin = New System.Windows.Forms.Padding(0)
        Me.Option16.Name = "Option16"
        Me.Option16.Size = New System.Drawing.Size(95, 16)
        Me.Option16.TabIndex = 6
        Me.Option16.TabStop = True
        Me.Option16.Text = "RadioButton1"
        Me.Option16.UseVisualStyleBackColor = True
        Me.Option16.Visible = False
        '
        'Option15
        '
        Me.Option15.AutoSize = True
        Me.Option15.Location = New System.Drawing.Point(27, 54)
        Me.Option15.Margin = New System.Windows.Forms.Padding(0)
        Me.Option15.Name = "Option15"
        Me.Option15.Size = New System.Drawing.Size(95, 16)
        Me.Option15.TabIndex = 5
        Me.Option15.TabStop = True
        Me.Option15.Text = "RadioButton1"
        Me.Option15.UseVisualStyleBackColor = True
        Me.Option15.Visible = False
        '
        'Option14
        '
        Me.Option14.AutoSize = True
        Me.Option14.Location = New System.Drawing.Point(19, 46)
        Me.Option14.Margin = New System.Windows.Forms.Padding(0)
        Me.Option14.Name = "Option14"
        Me.Option14.Size = New System.Drawing.Size(95, 16)
        Me.Option14.TabIndex = 4
        Me.Option14.TabStop = True
        Me.Option14.Text = "RadioButton1"
        Me.Option14.UseVisualStyleBackColor = True
        Me.Option14.Visible = False
        '
        'Option13
        '
        Me.Option13.AutoSize = True
        Me.Option13.Location = New System.Drawing.Point(11, 38)
        Me.Option13.Margin = New System.Windows.Forms.Padding(0)
        Me.Option13.Name = "Option13"
        Me.Option13.Size = New System.Drawing.Size(95, 16)
        Me.Option13.TabIndex = 3
        Me.Option13.TabStop = True
        Me.Option13.Text = "RadioButton1"
        Me.Option13.UseVisualStyleBackColor = True
        Me.Option13.Visible = False
        '
        'Option12
        '
        Me.Option12.AutoSize = True
        Me.Option12.Location = New System.Drawing.Point(3, 30)
        Me.Option12.Margin = New System.Windows.Forms.Padding(0)
        Me.Option12.Name = "Option12"
        Me.Option12.Size = New System.Drawing.Size(95, 16)
        Me.Option12.TabIndex = 2
        Me.Option12.TabStop = True
        Me.Option12.Text = "RadioButton1"
        Me.Option12.UseVisualStyleBackColor = True
        Me.Option12.Visible = False
        '
        'Option11
        '
        Me.Option11.AutoSize = True
        Me.Option11.Location = New System.Drawing.Point(4, 44)
        Me.Option11.Margin = New System.Windows.Forms.Padding(0)
        Me.Option11.Name = "Option11"
        Me.Option11.Size = New System.Drawing.Size(95, 16)
        Me.Option11.TabIndex = 1
        Me.Option11.TabStop = True
        Me.Option11.Text = "RadioButton1"
        Me.Option11.UseVisualStyleBackColor = True
        Me.Option11.Visible = False
        '
        'Option10
        '
        Me.Option10.AutoSize = True
        Me.Option10.Location = New System.Drawing.Point(32, 12)
        Me.Option10.Margin = New System.Windows.Forms.Padding(0)
        Me.Option10.Name = "Option10"
        Me.Option10.Size = New System.Drawing.Size(71, 16)
        Me.Option10.TabIndex = 0
        Me.Option10.TabStop = True
        Me.Option10.Text = "Option10"
        Me.Option10.UseVisualStyleBackColor = True
        Me.Option10.Visible = False
        '
        'Text10
        '
        Me.Text10.Location = New System.Drawing.Point(612, 45)
        Me.Text10.Margin = New System.Windows.Forms.Padding(0)
        Me.Text10.Name = "Text10"
        Me.Text10.Size = New System.Drawing.Size(71, 22)
        Me.Text10.TabIndex = 232
        Me.Text10.TabStop = False
        Me.Text10.Text = "Text10"
        Me.Text10.Visible = False
        '
        'Text11
        '
        Me.Text11.Location = New System.Drawing.Point(407, 269)
        Me.Text11.Margin = New System.Windows.Forms.Padding(0)
        Me.Text11.Name = "Text11"
        Me.Text11.Size = New System.Drawing.Size(71, 22)
        Me.Text11.TabIndex = 233
        Me.Text11.TabStop = False
        Me.Text11.Text = "TextBox1"
        Me.Text11.Visible = False
        '
        'Text12
        '
        Me.Text12.Location = New System.Drawing.Point(415, 277)
        Me.Text12.Margin = New System.Windows.Forms.Padding(0)
        Me.Text12.Name = "Text12"
        Me.Text12.Size = New System.Drawing.Size(71, 22)
        Me.Text12.TabIndex = 234
        Me.Text12.TabStop = False
        Me.Text12.Text = "TextBox1"
        Me.Text12.Visible = False
        '
        'Text13
        '
        Me.Text13.Location = New System.Drawing.Point(423, 285)
        Me.Text13.Margin = New System.Windows.Forms.Padding(0)
        Me.Text13.Name = "Text13"
        Me.Text13.Size = New System.Drawing.Size(71, 22)
        Me.Text13.TabIndex = 235
        Me.Text13.TabStop = False
        Me.Text13.Text = "TextBox1"
        Me.Text13.Visible = False
        '
        'Text14
        '
        Me.Text14.Location = New System.Drawing.Point(431, 293)
        Me.Text14.Margin = New System.Windows.Forms.Padding(0)
        Me.Text14.Name = "Text14"
        Me.Text14.Size = New System.Drawing.Size(71, 22)
        Me.Text14.TabIndex = 236
        Me.Text14.TabStop = False
        Me.Text14.Text = "TextBox1"
        Me.Text14.Visible = False
        '
        'Text15
        '
        Me.Text15.Location = New System.Drawing.Point(439, 301)
        Me.Text15.Margin = New System.Windows.Forms.Padding(0)
        Me.Text15.Name = "Text15"
        Me.Text15.Size = New System.Drawing.Size(71, 22)
        Me.Text15.TabIndex = 237
        Me.Text15.TabStop = False
        Me.Text15.Text = "TextBox1"
        Me.Text15.Visible = False
        '
        'Text16
        '
        Me.Text16.Location = New System.Drawing.Point(447, 309)
        Me.Text16.Margin = New System.Windows.Forms.Padding(0)
        Me.Text16.Name = "Text16"
        Me.Text16.Size = New System.Drawing.Size(71, 22)
        Me.Text16.TabIndex = 238
        Me.Text16.TabStop = False
        Me.Text16.Text = "TextBox1"
        Me.Text16.Visible = False
        '
        'Label111
        '
        Me.Label111.AutoSize = True
        Me.Label111.Location = New System.Drawing.Point(462, 314)
        Me.Label111.Margin = New System.Windows.Forms.Padding(0)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(41, 12)
        Me.Label111.TabIndex = 239
        Me.Label111.Text = "Label1"
        Me.Label111.Visible = False
        '
        'Label112
        '
        Me.Label112.AutoSize = True
        Me.Label112.Location = New System.Drawing.Point(470, 322)
        Me.Label112.Margin = New System.Windows.Forms.Padding(0)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(41, 12)
        Me.Label112.TabIndex = 240
        Me.Label112.Text = "Label1"
        Me.Label112.Visible = False
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.Location = New System.Drawing.Point(478, 330)
        Me.Label110.Margin = New System.Windows.Forms.Padding(0)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(41, 12)
        Me.Label110.TabIndex = 241
        Me.Label110.Text = "Label1"
        Me.Label110.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(486, 338)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 242
        Me.Label16.Text = "Label1"
        Me.Label16.Visible = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(494, 346)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 243
        Me.Label17.Text = "Label1"
        Me.Label17.Visible = False
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(502, 354)
        Me.Label18.Margin = New System.Windows.Forms.Padding(0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(41, 12)
        Me.Label18.TabIndex = 244
        Me.Label18.Text = "Label1"
        Me.Label18.Visible = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(510, 362)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 245
        Me.Label19.Text = "Label1"
        Me.Label19.Visible = False
        '
        'CmdChoDpt
        '
        Me.CmdChoDpt.Location = New System.Drawing.Point(611, 87)
        Me.CmdChoDpt.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdChoDpt.Name = "CmdChoDpt"
        Me.CmdChoDpt.Size = New System.Drawing.Size(88, 28)
        Me.CmdChoDpt.TabIndex = 246
        Me.CmdChoDpt.Text = "CmdChoDpt"
        Me.CmdChoDpt.UseVisualStyleBackColor = True
        Me.CmdChoDpt.Visible = False
        '
        'Label113
        '
        Me.Label113.AutoSize = True
        Me.Label113.Location = New System.Drawing.Point(518, 370)
        Me.Label113.Margin = New System.Windows.Forms.Padding(0)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(41, 12)
        Me.Label113.TabIndex = 247
        Me.Label113.Text = "Label1"
        Me.Label113.Visible = False
        '
        'Label114
        '
        Me.Label114.AutoSize = True
        Me.Label114.Location = New System.Drawing.Point(526, 378)
        Me.Label114.Margin = New System.Windows.Forms.Padding(0)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(41, 12)
        Me.Label114.TabIndex = 248
        Me.Label114.Text = "Label1"
        Me.Label114.Visible = False
        '
        'Label115
        '
        Me.Label115.AutoSize = True
        Me.Label115.Location = New System.Drawing.Point(534, 386)
        Me.Label115.Margin = New System.Windows.Forms.Padding(0)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(41, 12)
        Me.Label115.TabIndex = 249
        Me.Label115.Text = "Label1"
        Me.Label115.Visible = False
        '
        'CmdPkg2A1
        '
        Me.CmdPkg2A1.Location = New System.Drawing.Point(0, 0)
        Me.CmdPkg2A1.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdPkg2A1.Name = "CmdPkg2A1"
        Me.CmdPkg2A1.Size = New System.Drawing.Size(67, 28)
        Me.CmdPkg2A1.TabIndex = 250
        Me.CmdPkg2A1.TabStop = False
        Me.CmdPkg2A1.Text = "Button1"
        Me.CmdPkg2A1.UseVisualStyleBackColor = True
        Me.CmdPkg2A1.Visible = False
        '
        'CmdCntyA12
        '
        Me.CmdCntyA12.Location = New System.Drawing.Point(0, 0)
        Me.CmdCntyA12.Margin = New System.Windows.Forms.Padding(1)
        Me.CmdCntyA12.Name = "CmdCntyA12"
        Me.CmdCntyA12.Size = New System.Drawing.Size(67, 28)
        Me.CmdCntyA12.TabIndex = 251
        Me.CmdCntyA12.TabStop = False
        Me.CmdCntyA12.Text = "Button1"
        Me.CmdCntyA12.UseVisualStyleBackColor = True
        Me.CmdCntyA12.Visible = False
        '
        'CmdExtend
        '
        Me.CmdExtend.Location = New System.Drawing.Point(484, 138)
        Me.CmdExtend.Name = "CmdExtend"
        Me.CmdExtend.Size = New System.Drawing.Size(86, 32)
        Me.CmdExtend.TabIndex = 252
        Me.CmdExtend.Text = "CmdExtend"
        Me.CmdExtend.UseVisualStyleBackColor = True
        Me.CmdExtend.Visible = False
        '
        'CmdChgVer
        '
        Me.CmdChgVer.Location = New System.Drawing.Point(484, 173)
        Me.CmdChgVer.Name = "CmdChgVer"
        Me.CmdChgVer.Size = New System.Drawing.Size(87, 31)
        Me.CmdChgVer.TabIndex = 253
        Me.CmdChgVer.Text = "CmdChgVer"
        Me.CmdChgVer.UseVisualStyleBackColor = True
        Me.CmdChgVer.Visible = False
        '
        'CmdMenu
        '
        Me.CmdMenu.ForeColor = System.Drawing.SystemColors.Highlight
        Me.CmdMenu.Location = New System.Drawing.Point(361, 114)
        Me.CmdMenu.Name = "CmdMenu"
        Me.CmdMenu.Size = New System.Drawing.Size(81, 26)
        Me.CmdMenu.TabIndex = 254
        Me.CmdMenu.Text = "CmdMenu"
        Me.CmdMenu.UseVisualStyleBackColor = True
        Me.CmdMenu.Visible = False
        '
        'CmdTfrBuy
        '
        Me.CmdTfrBuy.Location = New System.Drawing.Point(367, 146)
        Me.CmdTfrBuy.Name = "CmdTfrBuy"
        Me.CmdTfrBuy.Size = New System.Drawing.Size(74, 32)
        Me.CmdTfrBuy.TabIndex = 255
        Me.CmdTfrBuy.Text = "CmdTfrBuy"
        Me.CmdTfrBuy.UseVisualStyleBackColor = True
        '
        'CmdCardBuy
        '
        Me.CmdCardBuy.Location = New System.Drawing.Point(366, 174)
        Me.CmdCardBuy.Name = "CmdCardBuy"
        Me.CmdCardBuy.Size = New System.Drawing.Size(87, 30)
        Me.CmdCardBuy.TabIndex = 256
        Me.CmdCardBuy.Text = "CmdCardBuy"
        Me.CmdCardBuy.UseVisualStyleBackColor = True
        '
        'TextFlash
        '
        Me.TextFlash.Location = New System.Drawing.Point(765, 136)
        Me.TextFlash.Name = "TextFlash"
        Me.TextFlash.Size = New System.Drawing.Size(63, 22)
        Me.TextFlash.TabIndex = 257
        Me.TextFlash.Text = "TextFlash"
        Me.TextFlash.Visible = False
        '
        'CmdBig
        '
        Me.CmdBig.Location = New System.Drawing.Point(552, 285)
        Me.CmdBig.Name = "CmdBig"
        Me.CmdBig.Size = New System.Drawing.Size(66, 36)
        Me.CmdBig.TabIndex = 258
        Me.CmdBig.Text = "CmdBig"
        Me.CmdBig.UseVisualStyleBackColor = True
        Me.CmdBig.Visible = False
        '
        'CmdDoBig
        '
        Me.CmdDoBig.Location = New System.Drawing.Point(569, 324)
        Me.CmdDoBig.Name = "CmdDoBig"
        Me.CmdDoBig.Size = New System.Drawing.Size(69, 27)
        Me.CmdDoBig.TabIndex = 259
        Me.CmdDoBig.Text = "CmdDoBig"
        Me.CmdDoBig.UseVisualStyleBackColor = True
        Me.CmdDoBig.Visible = False
        '
        'LblExp0
        '
        Me.LblExp0.AutoSize = True
        Me.LblExp0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblExp0.Location = New System.Drawing.Point(378, 224)
        Me.LblExp0.Name = "LblExp0"
        Me.LblExp0.Size = New System.Drawing.Size(49, 14)
        Me.LblExp0.TabIndex = 260
        Me.LblExp0.Text = "LblExp0"
        Me.LblExp0.Visible = False
        '
        'CmdTutor0
        '
        Me.CmdTutor0.Location = New System.Drawing.Point(494, 208)
        Me.CmdTutor0.Name = "CmdTutor0"
        Me.CmdTutor0.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor0.TabIndex = 261
        Me.CmdTutor0.TabStop = False
        Me.CmdTutor0.Text = "CmdTutor0"
        Me.CmdTutor0.UseVisualStyleBackColor = True
        Me.CmdTutor0.Visible = False
        '
        'CmdTutor1
        '
        Me.CmdTutor1.Location = New System.Drawing.Point(404, 268)
        Me.CmdTutor1.Name = "CmdTutor1"
        Me.CmdTutor1.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor1.TabIndex = 262
        Me.CmdTutor1.TabStop = False
        Me.CmdTutor1.Text = "Button1"
        Me.CmdTutor1.UseVisualStyleBackColor = True
        Me.CmdTutor1.Visible = False
        '
        'CmdTutor2
        '
        Me.CmdTutor2.Location = New System.Drawing.Point(412, 276)
        Me.CmdTutor2.Name = "CmdTutor2"
        Me.CmdTutor2.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor2.TabIndex = 263
        Me.CmdTutor2.TabStop = False
        Me.CmdTutor2.Text = "Button1"
        Me.CmdTutor2.UseVisualStyleBackColor = True
        Me.CmdTutor2.Visible = False
        '
        'CmdTutor3
        '
        Me.CmdTutor3.Location = New System.Drawing.Point(420, 284)
        Me.CmdTutor3.Name = "CmdTutor3"
        Me.CmdTutor3.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor3.TabIndex = 264
        Me.CmdTutor3.TabStop = False
        Me.CmdTutor3.Text = "Button1"
        Me.CmdTutor3.UseVisualStyleBackColor = True
        Me.CmdTutor3.Visible = False
        '
        'CmdTutor4
        '
        Me.CmdTutor4.Location = New System.Drawing.Point(428, 292)
        Me.CmdTutor4.Name = "CmdTutor4"
        Me.CmdTutor4.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor4.TabIndex = 265
        Me.CmdTutor4.TabStop = False
        Me.CmdTutor4.Text = "Button1"
        Me.CmdTutor4.UseVisualStyleBackColor = True
        Me.CmdTutor4.Visible = False
        '
        'CmdTutor5
        '
        Me.CmdTutor5.Location = New System.Drawing.Point(436, 300)
        Me.CmdTutor5.Name = "CmdTutor5"
        Me.CmdTutor5.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor5.TabIndex = 266
        Me.CmdTutor5.TabStop = False
        Me.CmdTutor5.Text = "Button1"
        Me.CmdTutor5.UseVisualStyleBackColor = True
        Me.CmdTutor5.Visible = False
        '
        'CmdTutor6
        '
        Me.CmdTutor6.Location = New System.Drawing.Point(444, 308)
        Me.CmdTutor6.Name = "CmdTutor6"
        Me.CmdTutor6.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor6.TabIndex = 267
        Me.CmdTutor6.TabStop = False
        Me.CmdTutor6.Text = "Button1"
        Me.CmdTutor6.UseVisualStyleBackColor = True
        Me.CmdTutor6.Visible = False
        '
        'CmdTutor7
        '
        Me.CmdTutor7.Location = New System.Drawing.Point(452, 316)
        Me.CmdTutor7.Name = "CmdTutor7"
        Me.CmdTutor7.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor7.TabIndex = 268
        Me.CmdTutor7.TabStop = False
        Me.CmdTutor7.Text = "Button1"
        Me.CmdTutor7.UseVisualStyleBackColor = True
        Me.CmdTutor7.Visible = False
        '
        'CmdTutor8
        '
        Me.CmdTutor8.Location = New System.Drawing.Point(460, 324)
        Me.CmdTutor8.Name = "CmdTutor8"
        Me.CmdTutor8.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor8.TabIndex = 269
        Me.CmdTutor8.TabStop = False
        Me.CmdTutor8.Text = "Button1"
        Me.CmdTutor8.UseVisualStyleBackColor = True
        Me.CmdTutor8.Visible = False
        '
        'CmdTutor9
        '
        Me.CmdTutor9.Location = New System.Drawing.Point(468, 332)
        Me.CmdTutor9.Name = "CmdTutor9"
        Me.CmdTutor9.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor9.TabIndex = 270
        Me.CmdTutor9.TabStop = False
        Me.CmdTutor9.Text = "Button1"
        Me.CmdTutor9.UseVisualStyleBackColor = True
        Me.CmdTutor9.Visible = False
        '
        'CmdTutor10
        '
        Me.CmdTutor10.Location = New System.Drawing.Point(476, 340)
        Me.CmdTutor10.Name = "CmdTutor10"
        Me.CmdTutor10.Size = New System.Drawing.Size(76, 25)
        Me.CmdTutor10.TabIndex = 271
        Me.CmdTutor10.TabStop = False
        Me.CmdTutor10.Text = "Button1"
        Me.CmdTutor10.UseVisualStyleBackColor = True
        Me.CmdTutor10.Visible = False
        '
        'CmdShow0
        '
        Me.CmdShow0.Location = New System.Drawing.Point(278, 19)
        Me.CmdShow0.Name = "CmdShow0"
        Me.CmdShow0.Size = New System.Drawing.Size(74, 28)
        Me.CmdShow0.TabIndex = 272
        Me.CmdShow0.Text = "CmdShow0"
        Me.CmdShow0.UseVisualStyleBackColor = True
        Me.CmdShow0.Visible = False
        '
        'CmdShow1
        '
        Me.CmdShow1.Location = New System.Drawing.Point(405, 266)
        Me.CmdShow1.Name = "CmdShow1"
        Me.CmdShow1.Size = New System.Drawing.Size(74, 28)
        Me.CmdShow1.TabIndex = 273
        Me.CmdShow1.Text = "CmdShow0"
        Me.CmdShow1.UseVisualStyleBackColor = True
        Me.CmdShow1.Visible = False
        '
        'LblExp1
        '
        Me.LblExp1.AutoSize = True
        Me.LblExp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblExp1.Location = New System.Drawing.Point(421, 273)
        Me.LblExp1.Name = "LblExp1"
        Me.LblExp1.Size = New System.Drawing.Size(43, 14)
        Me.LblExp1.TabIndex = 274
        Me.LblExp1.Text = "Label1"
        Me.LblExp1.Visible = False
        '
        'BtnLocal
        '
        Me.BtnLocal.Location = New System.Drawing.Point(665, 162)
        Me.BtnLocal.Name = "BtnLocal"
        Me.BtnLocal.Size = New System.Drawing.Size(90, 28)
        Me.BtnLocal.TabIndex = 275
        Me.BtnLocal.Text = "BtnLocal"
        Me.BtnLocal.UseVisualStyleBackColor = True
        Me.BtnLocal.Visible = False
        '
        'BtnVm
        '
        Me.BtnVm.Location = New System.Drawing.Point(668, 207)
        Me.BtnVm.Name = "BtnVm"
        Me.BtnVm.Size = New System.Drawing.Size(87, 25)
        Me.BtnVm.TabIndex = 276
        Me.BtnVm.Text = "BtnVm"
        Me.BtnVm.UseVisualStyleBackColor = True
        Me.BtnVm.Visible = False
        '
        'BtnGoHome
        '
        Me.BtnGoHome.Location = New System.Drawing.Point(688, 271)
        Me.BtnGoHome.Name = "BtnGoHome"
        Me.BtnGoHome.Size = New System.Drawing.Size(89, 30)
        Me.BtnGoHome.TabIndex = 277
        Me.BtnGoHome.Text = "BtnGoHome"
        Me.BtnGoHome.UseVisualStyleBackColor = True
        Me.BtnGoHome.Visible = False
        '
        'BtnBack
        '
        Me.BtnBack.Location = New System.Drawing.Point(690, 312)
        Me.BtnBack.Name = "BtnBack"
        Me.BtnBack.Size = New System.Drawing.Size(86, 24)
        Me.BtnBack.TabIndex = 278
        Me.BtnBack.Text = "BtnBack"
        Me.BtnBack.UseVisualStyleBackColor = True
        Me.BtnBack.Visible = False
        '
        'BtnLeave
        '
        Me.BtnLeave.Location = New System.Drawing.Point(692, 348)
        Me.BtnLeave.Name = "BtnLeave"
        Me.BtnLeave.Size = New System.Drawing.Size(84, 28)
        Me.BtnLeave.TabIndex = 279
        Me.BtnLeave.Text = "BtnLeave"
        Me.BtnLeave.UseVisualStyleBackColor = True
        Me.BtnLeave.Visible = False
        '
        'BtnEnter
        '
        Me.BtnEnter.Location = New System.Drawing.Point(788, 213)
        Me.BtnEnter.Name = "BtnEnter"
        Me.BtnEnter.Size = New System.Drawing.Size(73, 35)
        Me.BtnEnter.TabIndex = 280
        Me.BtnEnter.Text = "Button1"
        Me.BtnEnter.UseVisualStyleBackColor = True
        Me.BtnEnter.Visible = False
        '
        'CmdRpt0
        '
        Me.CmdRpt0.Location = New System.Drawing.Point(285, 68)
        Me.CmdRpt0.Name = "CmdRpt0"
        Me.CmdRpt0.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt0.TabIndex = 281
        Me.CmdRpt0.Text = "CmdRpt0"
        Me.CmdRpt0.UseVisualStyleBackColor = True
        Me.CmdRpt0.Visible = False
        '
        'CmdRpt1
        '
        Me.CmdRpt1.Location = New System.Drawing.Point(413, 267)
        Me.CmdRpt1.Name = "CmdRpt1"
        Me.CmdRpt1.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt1.TabIndex = 282
        Me.CmdRpt1.Text = "Button1"
        Me.CmdRpt1.UseVisualStyleBackColor = True
        Me.CmdRpt1.Visible = False
        '
        'CmdRpt2
        '
        Me.CmdRpt2.Location = New System.Drawing.Point(421, 275)
        Me.CmdRpt2.Name = "CmdRpt2"
        Me.CmdRpt2.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt2.TabIndex = 283
        Me.CmdRpt2.Text = "Button1"
        Me.CmdRpt2.UseVisualStyleBackColor = True
        Me.CmdRpt2.Visible = False
        '
        'CmdRpt3
        '
        Me.CmdRpt3.Location = New System.Drawing.Point(429, 283)
        Me.CmdRpt3.Name = "CmdRpt3"
        Me.CmdRpt3.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt3.TabIndex = 284
        Me.CmdRpt3.Text = "Button1"
        Me.CmdRpt3.UseVisualStyleBackColor = True
        Me.CmdRpt3.Visible = False
        '
        'CmdRpt4
        '
        Me.CmdRpt4.Location = New System.Drawing.Point(437, 291)
        Me.CmdRpt4.Name = "CmdRpt4"
        Me.CmdRpt4.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt4.TabIndex = 285
        Me.CmdRpt4.Text = "Button1"
        Me.CmdRpt4.UseVisualStyleBackColor = True
        Me.CmdRpt4.Visible = False
        '
        'CmdRpt5
        '
        Me.CmdRpt5.Location = New System.Drawing.Point(445, 299)
        Me.CmdRpt5.Name = "CmdRpt5"
        Me.CmdRpt5.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt5.TabIndex = 286
        Me.CmdRpt5.Text = "Button1"
        Me.CmdRpt5.UseVisualStyleBackColor = True
        Me.CmdRpt5.Visible = False
        '
        'CmdRpt6
        '
        Me.CmdRpt6.Location = New System.Drawing.Point(453, 307)
        Me.CmdRpt6.Name = "CmdRpt6"
        Me.CmdRpt6.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt6.TabIndex = 287
        Me.CmdRpt6.Text = "Button1"
        Me.CmdRpt6.UseVisualStyleBackColor = True
        Me.CmdRpt6.Visible = False
        '
        'CmdRpt7
        '
        Me.CmdRpt7.Location = New System.Drawing.Point(461, 315)
        Me.CmdRpt7.Name = "CmdRpt7"
        Me.CmdRpt7.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt7.TabIndex = 288
        Me.CmdRpt7.Text = "Button1"
        Me.CmdRpt7.UseVisualStyleBackColor = True
        Me.CmdRpt7.Visible = False
        '
        'CmdRpt8
        '
        Me.CmdRpt8.Location = New System.Drawing.Point(469, 323)
        Me.CmdRpt8.Name = "CmdRpt8"
        Me.CmdRpt8.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt8.TabIndex = 289
        Me.CmdRpt8.Text = "Button1"
        Me.CmdRpt8.UseVisualStyleBackColor = True
        Me.CmdRpt8.Visible = False
        '
        'CmdRpt9
        '
        Me.CmdRpt9.Location = New System.Drawing.Point(477, 331)
        Me.CmdRpt9.Name = "CmdRpt9"
        Me.CmdRpt9.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt9.TabIndex = 290
        Me.CmdRpt9.Text = "Button1"
        Me.CmdRpt9.UseVisualStyleBackColor = True
        Me.CmdRpt9.Visible = False
        '
        'CmdRpt10
        '
        Me.CmdRpt10.Location = New System.Drawing.Point(485, 339)
        Me.CmdRpt10.Name = "CmdRpt10"
        Me.CmdRpt10.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt10.TabIndex = 291
        Me.CmdRpt10.Text = "Button1"
        Me.CmdRpt10.UseVisualStyleBackColor = True
        Me.CmdRpt10.Visible = False
        '
        'CmdRpt11
        '
        Me.CmdRpt11.Location = New System.Drawing.Point(493, 347)
        Me.CmdRpt11.Name = "CmdRpt11"
        Me.CmdRpt11.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt11.TabIndex = 292
        Me.CmdRpt11.Text = "Button1"
        Me.CmdRpt11.UseVisualStyleBackColor = True
        Me.CmdRpt11.Visible = False
        '
        'CmdRpt12
        '
        Me.CmdRpt12.Location = New System.Drawing.Point(501, 355)
        Me.CmdRpt12.Name = "CmdRpt12"
        Me.CmdRpt12.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt12.TabIndex = 293
        Me.CmdRpt12.Text = "Button1"
        Me.CmdRpt12.UseVisualStyleBackColor = True
        Me.CmdRpt12.Visible = False
        '
        'CmdRpt13
        '
        Me.CmdRpt13.Location = New System.Drawing.Point(509, 363)
        Me.CmdRpt13.Name = "CmdRpt13"
        Me.CmdRpt13.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt13.TabIndex = 294
        Me.CmdRpt13.Text = "Button1"
        Me.CmdRpt13.UseVisualStyleBackColor = True
        Me.CmdRpt13.Visible = False
        '
        'CmdRpt14
        '
        Me.CmdRpt14.Location = New System.Drawing.Point(517, 371)
        Me.CmdRpt14.Name = "CmdRpt14"
        Me.CmdRpt14.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt14.TabIndex = 295
        Me.CmdRpt14.Text = "Button1"
        Me.CmdRpt14.UseVisualStyleBackColor = True
        Me.CmdRpt14.Visible = False
        '
        'CmdRpt16
        '
        Me.CmdRpt16.Location = New System.Drawing.Point(525, 379)
        Me.CmdRpt16.Name = "CmdRpt16"
        Me.CmdRpt16.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt16.TabIndex = 296
        Me.CmdRpt16.Text = "Button1"
        Me.CmdRpt16.UseVisualStyleBackColor = True
        Me.CmdRpt16.Visible = False
        '
        'CmdRpt15
        '
        Me.CmdRpt15.Location = New System.Drawing.Point(533, 387)
        Me.CmdRpt15.Name = "CmdRpt15"
        Me.CmdRpt15.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt15.TabIndex = 297
        Me.CmdRpt15.Text = "Button1"
        Me.CmdRpt15.UseVisualStyleBackColor = True
        Me.CmdRpt15.Visible = False
        '
        'CmdRpt17
        '
        Me.CmdRpt17.Location = New System.Drawing.Point(541, 395)
        Me.CmdRpt17.Name = "CmdRpt17"
        Me.CmdRpt17.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt17.TabIndex = 298
        Me.CmdRpt17.Text = "Button1"
        Me.CmdRpt17.UseVisualStyleBackColor = True
        Me.CmdRpt17.Visible = False
        '
        'CmdRpt18
        '
        Me.CmdRpt18.Location = New System.Drawing.Point(549, 403)
        Me.CmdRpt18.Name = "CmdRpt18"
        Me.CmdRpt18.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt18.TabIndex = 299
        Me.CmdRpt18.Text = "Button1"
        Me.CmdRpt18.UseVisualStyleBackColor = True
        Me.CmdRpt18.Visible = False
        '
        'CmdRpt19
        '
        Me.CmdRpt19.Location = New System.Drawing.Point(557, 411)
        Me.CmdRpt19.Name = "CmdRpt19"
        Me.CmdRpt19.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt19.TabIndex = 300
        Me.CmdRpt19.Text = "Button1"
        Me.CmdRpt19.UseVisualStyleBackColor = True
        Me.CmdRpt19.Visible = False
        '
        'CmdRpt20
        '
        Me.CmdRpt20.Location = New System.Drawing.Point(565, 419)
        Me.CmdRpt20.Name = "CmdRpt20"
        Me.CmdRpt20.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt20.TabIndex = 301
        Me.CmdRpt20.Text = "Button1"
        Me.CmdRpt20.UseVisualStyleBackColor = True
        Me.CmdRpt20.Visible = False
        '
        'CmdRpt21
        '
        Me.CmdRpt21.Location = New System.Drawing.Point(573, 427)
        Me.CmdRpt21.Name = "CmdRpt21"
        Me.CmdRpt21.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt21.TabIndex = 302
        Me.CmdRpt21.Text = "Button1"
        Me.CmdRpt21.UseVisualStyleBackColor = True
        Me.CmdRpt21.Visible = False
        '
        'CmdRpt22
        '
        Me.CmdRpt22.Location = New System.Drawing.Point(581, 435)
        Me.CmdRpt22.Name = "CmdRpt22"
        Me.CmdRpt22.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt22.TabIndex = 303
        Me.CmdRpt22.Text = "Button1"
        Me.CmdRpt22.UseVisualStyleBackColor = True
        Me.CmdRpt22.Visible = False
        '
        'CmdRpt23
        '
        Me.CmdRpt23.Location = New System.Drawing.Point(589, 443)
        Me.CmdRpt23.Name = "CmdRpt23"
        Me.CmdRpt23.Size = New System.Drawing.Size(59, 27)
        Me.CmdRpt23.TabIndex = 304
        Me.CmdRpt23.Text = "Button1"
        Me.CmdRpt23.UseVisualStyleBackColor = True
        Me.CmdRpt23.Visible = False
        '
        'CmdGoTutor
        '
        Me.CmdGoTutor.Location = New System.Drawing.Point(759, 415)
        Me.CmdGoTutor.Name = "CmdGoTutor"
        Me.CmdGoTutor.Size = New System.Drawing.Size(74, 28)
        Me.CmdGoTutor.TabIndex = 305
        Me.CmdGoTutor.Text = "CmdGoTutor"
        Me.CmdGoTutor.UseVisualStyleBackColor = True
        Me.CmdGoTutor.Visible = False
        '
        'CmdBusy
        '
        Me.CmdBusy.Location = New System.Drawing.Point(765, 450)
        Me.CmdBusy.Name = "CmdBusy"
        Me.CmdBusy.Size = New System.Drawing.Size(67, 27)
        Me.CmdBusy.TabIndex = 306
        Me.CmdBusy.Text = "CmdBusy"
        Me.CmdBusy.UseVisualStyleBackColor = True
        Me.CmdBusy.Visible = False
        '
        'CmdCloud
        '
        Me.CmdCloud.Location = New System.Drawing.Point(286, 118)
        Me.CmdCloud.Name = "CmdCloud"
        Me.CmdCloud.Size = New System.Drawing.Size(60, 34)
        Me.CmdCloud.TabIndex = 307
        Me.CmdCloud.Text = "CmdCloud"
        Me.CmdCloud.UseVisualStyleBackColor = True
        Me.CmdCloud.Visible = False
        '
        'CmdAzure
        '
        Me.CmdAzure.Location = New System.Drawing.Point(509, 243)
        Me.CmdAzure.Name = "CmdAzure"
        Me.CmdAzure.Size = New System.Drawing.Size(77, 31)
        Me.CmdAzure.TabIndex = 308
        Me.CmdAzure.Text = "CmdAzure"
        Me.CmdAzure.UseVisualStyleBackColor = True
        Me.CmdAzure.Visible = False
        '
        'Text17
        '
        Me.Text17.Location = New System.Drawing.Point(455, 317)
        Me.Text17.Margin = New System.Windows.Forms.Padding(0)
        Me.Text17.Name = "Text17"
        Me.Text17.Size = New System.Drawing.Size(71, 22)
        Me.Text17.TabIndex = 309
        Me.Text17.TabStop = False
        Me.Text17.Text = "TextBox1"
        Me.Text17.Visible = False
        '
        'Text18
        '
        Me.Text18.Location = New System.Drawing.Point(463, 325)
        Me.Text18.Margin = New System.Windows.Forms.Padding(0)
        Me.Text18.Name = "Text18"
        Me.Text18.Size = New System.Drawing.Size(71, 22)
        Me.Text18.TabIndex = 310
        Me.Text18.TabStop = False
        Me.Text18.Text = "TextBox1"
        Me.Text18.Visible = False
        '
        'Text19
        '
        Me.Text19.Location = New System.Drawing.Point(471, 333)
        Me.Text19.Margin = New System.Windows.Forms.Padding(0)
        Me.Text19.Name = "Text19"
        Me.Text19.Size = New System.Drawing.Size(71, 22)
        Me.Text19.TabIndex = 311
        Me.Text19.TabStop = False
        Me.Text19.Text = "TextBox1"
        Me.Text19.Visible = False
        '
        'Text110
        '
        Me.Text110.Location = New System.Drawing.Point(479, 341)
        Me.Text110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text110.Name = "Text110"
        Me.Text110.Size = New System.Drawing.Size(71, 22)
        Me.Text110.TabIndex = 312
        Me.Text110.TabStop = False
        Me.Text110.Text = "TextBox1"
        Me.Text110.Visible = False
        '
        'Text111
        '
        Me.Text111.Location = New System.Drawing.Point(487, 349)
        Me.Text111.Margin = New System.Windows.Forms.Padding(0)
        Me.Text111.Name = "Text111"
        Me.Text111.Size = New System.Drawing.Size(71, 22)
        Me.Text111.TabIndex = 313
        Me.Text111.TabStop = False
        Me.Text111.Text = "TextBox1"
        Me.Text111.Visible = False
        '
        'Text112
        '
        Me.Text112.Location = New System.Drawing.Point(495, 357)
        Me.Text112.Margin = New System.Windows.Forms.Padding(0)
        Me.Text112.Name = "Text112"
        Me.Text112.Size = New System.Drawing.Size(71, 22)
        Me.Text112.TabIndex = 314
        Me.Text112.TabStop = False
        Me.Text112.Text = "TextBox1"
        Me.Text112.Visible = False
        '
        'Text113
        '
        Me.Text113.Location = New System.Drawing.Point(503, 365)
        Me.Text113.Margin = New System.Windows.Forms.Padding(0)
        Me.Text113.Name = "Text113"
        Me.Text113.Size = New System.Drawing.Size(71, 22)
        Me.Text113.TabIndex = 315
        Me.Text113.TabStop = False
        Me.Text113.Text = "TextBox1"
        Me.Text113.Visible = False
        '
        'Text114
        '
        Me.Text114.Location = New System.Drawing.Point(511, 373)
        Me.Text114.Margin = New System.Windows.Forms.Padding(0)
        Me.Text114.Name = "Text114"
        Me.Text114.Size = New System.Drawing.Size(71, 22)
        Me.Text114.TabIndex = 316
        Me.Text114.TabStop = False
        Me.Text114.Text = "TextBox1"
        Me.Text114.Visible = False
        '
        'Text115
        '
        Me.Text115.Location = New System.Drawing.Point(519, 381)
        Me.Text115.Margin = New System.Windows.Forms.Padding(0)
        Me.Text115.Name = "Text115"
        Me.Text115.Size = New System.Drawing.Size(71, 22)
        Me.Text115.TabIndex = 317
        Me.Text115.TabStop = False
        Me.Text115.Text = "TextBox1"
        Me.Text115.Visible = False
        '
        'Text116
        '
        Me.Text116.Location = New System.Drawing.Point(527, 389)
        Me.Text116.Margin = New System.Windows.Forms.Padding(0)
        Me.Text116.Name = "Text116"
        Me.Text116.Size = New System.Drawing.Size(71, 22)
        Me.Text116.TabIndex = 318
        Me.Text116.TabStop = False
        Me.Text116.Text = "TextBox1"
        Me.Text116.Visible = False
        '
        'Text117
        '
        Me.Text117.Location = New System.Drawing.Point(535, 397)
        Me.Text117.Margin = New System.Windows.Forms.Padding(0)
        Me.Text117.Name = "Text117"
        Me.Text117.Size = New System.Drawing.Size(71, 22)
        Me.Text117.TabIndex = 319
        Me.Text117.TabStop = False
        Me.Text117.Text = "TextBox1"
        Me.Text117.Visible = False
        '
        'Text118
        '
        Me.Text118.Location = New System.Drawing.Point(543, 405)
        Me.Text118.Margin = New System.Windows.Forms.Padding(0)
        Me.Text118.Name = "Text118"
        Me.Text118.Size = New System.Drawing.Size(71, 22)
        Me.Text118.TabIndex = 320
        Me.Text118.TabStop = False
        Me.Text118.Text = "TextBox1"
        Me.Text118.Visible = False
        '
        'Text119
        '
        Me.Text119.Location = New System.Drawing.Point(551, 413)
        Me.Text119.Margin = New System.Windows.Forms.Padding(0)
        Me.Text119.Name = "Text119"
        Me.Text119.Size = New System.Drawing.Size(71, 22)
        Me.Text119.TabIndex = 321
        Me.Text119.TabStop = False
        Me.Text119.Text = "TextBox1"
        Me.Text119.Visible = False
        '
        'Text120
        '
        Me.Text120.Location = New System.Drawing.Point(559, 421)
        Me.Text120.Margin = New System.Windows.Forms.Padding(0)
        Me.Text120.Name = "Text120"
        Me.Text120.Size = New System.Drawing.Size(71, 22)
        Me.Text120.TabIndex = 322
        Me.Text120.TabStop = False
        Me.Text120.Text = "TextBox1"
        Me.Text120.Visible = False
        '
        'Text121
        '
        Me.Text121.Location = New System.Drawing.Point(567, 429)
        Me.Text121.Margin = New System.Windows.Forms.Padding(0)
        Me.Text121.Name = "Text121"
        Me.Text121.Size = New System.Drawing.Size(71, 22)
        Me.Text121.TabIndex = 323
        Me.Text121.TabStop = False
        Me.Text121.Text = "TextBox1"
        Me.Text121.Visible = False
        '
        'Text122
        '
        Me.Text122.Location = New System.Drawing.Point(575, 437)
        Me.Text122.Margin = New System.Windows.Forms.Padding(0)
        Me.Text122.Name = "Text122"
        Me.Text122.Size = New System.Drawing.Size(71, 22)
        Me.Text122.TabIndex = 324
        Me.Text122.TabStop = False
        Me.Text122.Text = "TextBox1"
        Me.Text122.Visible = False
        '
        'Text123
        '
        Me.Text123.Location = New System.Drawing.Point(583, 445)
        Me.Text123.Margin = New System.Windows.Forms.Padding(0)
        Me.Text123.Name = "Text123"
        Me.Text123.Size = New System.Drawing.Size(71, 22)
        Me.Text123.TabIndex = 325
        Me.Text123.TabStop = False
        Me.Text123.Text = "TextBox1"
        Me.Text123.Visible = False
        '
        'Text124
        '
        Me.Text124.Location = New System.Drawing.Point(591, 453)
        Me.Text124.Margin = New System.Windows.Forms.Padding(0)
        Me.Text124.Name = "Text124"
        Me.Text124.Size = New System.Drawing.Size(71, 22)
        Me.Text124.TabIndex = 326
        Me.Text124.TabStop = False
        Me.Text124.Text = "TextBox1"
        Me.Text124.Visible = False
        '
        'Text125
        '
        Me.Text125.Location = New System.Drawing.Point(599, 461)
        Me.Text125.Margin = New System.Windows.Forms.Padding(0)
        Me.Text125.Name = "Text125"
        Me.Text125.Size = New System.Drawing.Size(71, 22)
        Me.Text125.TabIndex = 327
        Me.Text125.TabStop = False
        Me.Text125.Text = "TextBox1"
        Me.Text125.Visible = False
        '
        'Text126
        '
        Me.Text126.Location = New System.Drawing.Point(607, 469)
        Me.Text126.Margin = New System.Windows.Forms.Padding(0)
        Me.Text126.Name = "Text126"
        Me.Text126.Size = New System.Drawing.Size(71, 22)
        Me.Text126.TabIndex = 328
        Me.Text126.TabStop = False
        Me.Text126.Text = "TextBox1"
        Me.Text126.Visible = False
        '
        'Text127
        '
        Me.Text127.Location = New System.Drawing.Point(615, 477)
        Me.Text127.Margin = New System.Windows.Forms.Padding(0)
        Me.Text127.Name = "Text127"
        Me.Text127.Size = New System.Drawing.Size(71, 22)
        Me.Text127.TabIndex = 329
        Me.Text127.TabStop = False
        Me.Text127.Text = "TextBox1"
        Me.Text127.Visible = False
        '
        'Text128
        '
        Me.Text128.Location = New System.Drawing.Point(623, 485)
        Me.Text128.Margin = New System.Windows.Forms.Padding(0)
        Me.Text128.Name = "Text128"
        Me.Text128.Size = New System.Drawing.Size(71, 22)
        Me.Text128.TabIndex = 330
        Me.Text128.TabStop = False
        Me.Text128.Text = "TextBox1"
        Me.Text128.Visible = False
        '
        'Text129
        '
        Me.Text129.Location = New System.Drawing.Point(631, 493)
        Me.Text129.Margin = New System.Windows.Forms.Padding(0)
        Me.Text129.Name = "Text129"
        Me.Text129.Size = New System.Drawing.Size(71, 22)
        Me.Text129.TabIndex = 331
        Me.Text129.TabStop = False
        Me.Text129.Text = "TextBox1"
        Me.Text129.Visible = False
        '
        'Text130
        '
        Me.Text130.Location = New System.Drawing.Point(639, 501)
        Me.Text130.Margin = New System.Windows.Forms.Padding(0)
        Me.Text130.Name = "Text130"
        Me.Text130.Size = New System.Drawing.Size(71, 22)
        Me.Text130.TabIndex = 332
        Me.Text130.TabStop = False
        Me.Text130.Text = "TextBox1"
        Me.Text130.Visible = False
        '
        'Text131
        '
        Me.Text131.Location = New System.Drawing.Point(647, 509)
        Me.Text131.Margin = New System.Windows.Forms.Padding(0)
        Me.Text131.Name = "Text131"
        Me.Text131.Size = New System.Drawing.Size(71, 22)
        Me.Text131.TabIndex = 333
        Me.Text131.TabStop = False
        Me.Text131.Text = "TextBox1"
        Me.Text131.Visible = False
        '
        'Text132
        '
        Me.Text132.Location = New System.Drawing.Point(655, 517)
        Me.Text132.Margin = New System.Windows.Forms.Padding(0)
        Me.Text132.Name = "Text132"
        Me.Text132.Size = New System.Drawing.Size(71, 22)
        Me.Text132.TabIndex = 334
        Me.Text132.TabStop = False
        Me.Text132.Text = "TextBox1"
        Me.Text132.Visible = False
        '
        'Text133
        '
        Me.Text133.Location = New System.Drawing.Point(663, 525)
        Me.Text133.Margin = New System.Windows.Forms.Padding(0)
        Me.Text133.Name = "Text133"
        Me.Text133.Size = New System.Drawing.Size(71, 22)
        Me.Text133.TabIndex = 335
        Me.Text133.TabStop = False
        Me.Text133.Text = "TextBox1"
        Me.Text133.Visible = False
        '
        'Text134
        '
        Me.Text134.Location = New System.Drawing.Point(671, 533)
        Me.Text134.Margin = New System.Windows.Forms.Padding(0)
        Me.Text134.Name = "Text134"
        Me.Text134.Size = New System.Drawing.Size(71, 22)
        Me.Text134.TabIndex = 336
        Me.Text134.TabStop = False
        Me.Text134.Text = "TextBox1"
        Me.Text134.Visible = False
        '
        'Text135
        '
        Me.Text135.Location = New System.Drawing.Point(679, 541)
        Me.Text135.Margin = New System.Windows.Forms.Padding(0)
        Me.Text135.Name = "Text135"
        Me.Text135.Size = New System.Drawing.Size(71, 22)
        Me.Text135.TabIndex = 337
        Me.Text135.TabStop = False
        Me.Text135.Text = "TextBox1"
        Me.Text135.Visible = False
        '
        'Text136
        '
        Me.Text136.Location = New System.Drawing.Point(687, 549)
        Me.Text136.Margin = New System.Windows.Forms.Padding(0)
        Me.Text136.Name = "Text136"
        Me.Text136.Size = New System.Drawing.Size(71, 22)
        Me.Text136.TabIndex = 338
        Me.Text136.TabStop = False
        Me.Text136.Text = "TextBox1"
        Me.Text136.Visible = False
        '
        'Text137
        '
        Me.Text137.Location = New System.Drawing.Point(0, 0)
        Me.Text137.Margin = New System.Windows.Forms.Padding(0)
        Me.Text137.Name = "Text137"
        Me.Text137.Size = New System.Drawing.Size(71, 22)
        Me.Text137.TabIndex = 339
        Me.Text137.TabStop = False
        Me.Text137.Text = "TextBox1"
        Me.Text137.Visible = False
        '
        'Text138
        '
        Me.Text138.Location = New System.Drawing.Point(8, 8)
        Me.Text138.Margin = New System.Windows.Forms.Padding(0)
        Me.Text138.Name = "Text138"
        Me.Text138.Size = New System.Drawing.Size(71, 22)
        Me.Text138.TabIndex = 340
        Me.Text138.TabStop = False
        Me.Text138.Text = "TextBox1"
        Me.Text138.Visible = False
        '
        'Text139
        '
        Me.Text139.Location = New System.Drawing.Point(16, 16)
        Me.Text139.Margin = New System.Windows.Forms.Padding(0)
        Me.Text139.Name = "Text139"
        Me.Text139.Size = New System.Drawing.Size(71, 22)
        Me.Text139.TabIndex = 341
        Me.Text139.TabStop = False
        Me.Text139.Text = "TextBox1"
        Me.Text139.Visible = False
        '
        'Text140
        '
        Me.Text140.Location = New System.Drawing.Point(24, 24)
        Me.Text140.Margin = New System.Windows.Forms.Padding(0)
        Me.Text140.Name = "Text140"
        Me.Text140.Size = New System.Drawing.Size(71, 22)
        Me.Text140.TabIndex = 342
        Me.Text140.TabStop = False
        Me.Text140.Text = "TextBox1"
        Me.Text140.Visible = False
        '
        'Text141
        '
        Me.Text141.Location = New System.Drawing.Point(32, 32)
        Me.Text141.Margin = New System.Windows.Forms.Padding(0)
        Me.Text141.Name = "Text141"
        Me.Text141.Size = New System.Drawing.Size(71, 22)
        Me.Text141.TabIndex = 343
        Me.Text141.TabStop = False
        Me.Text141.Text = "TextBox1"
        Me.Text141.Visible = False
        '
        'Text142
        '
        Me.Text142.Location = New System.Drawing.Point(40, 40)
        Me.Text142.Margin = New System.Windows.Forms.Padding(0)
        Me.Text142.Name = "Text142"
        Me.Text142.Size = New System.Drawing.Size(71, 22)
        Me.Text142.TabIndex = 344
        Me.Text142.TabStop = False
        Me.Text142.Text = "TextBox1"
        Me.Text142.Visible = False
        '
        'Text145
        '
        Me.Text145.Location = New System.Drawing.Point(48, 48)
        Me.Text145.Margin = New System.Windows.Forms.Padding(0)
        Me.Text145.Name = "Text145"
        Me.Text145.Size = New System.Drawing.Size(71, 22)
        Me.Text145.TabIndex = 345
        Me.Text145.TabStop = False
        Me.Text145.Text = "TextBox1"
        Me.Text145.Visible = False
        '
        'Text146
        '
        Me.Text146.Location = New System.Drawing.Point(56, 56)
        Me.Text146.Margin = New System.Windows.Forms.Padding(0)
        Me.Text146.Name = "Text146"
        Me.Text146.Size = New System.Drawing.Size(71, 22)
        Me.Text146.TabIndex = 346
        Me.Text146.TabStop = False
        Me.Text146.Text = "TextBox1"
        Me.Text146.Visible = False
        '
        'Text147
        '
        Me.Text147.Location = New System.Drawing.Point(64, 64)
        Me.Text147.Margin = New System.Windows.Forms.Padding(0)
        Me.Text147.Name = "Text147"
        Me.Text147.Size = New System.Drawing.Size(71, 22)
        Me.Text147.TabIndex = 347
        Me.Text147.TabStop = False
        Me.Text147.Text = "TextBox1"
        Me.Text147.Visible = False
        '
        'Text148
        '
        Me.Text148.Location = New System.Drawing.Point(72, 72)
        Me.Text148.Margin = New System.Windows.Forms.Padding(0)
        Me.Text148.Name = "Text148"
        Me.Text148.Size = New System.Drawing.Size(71, 22)
        Me.Text148.TabIndex = 348
        Me.Text148.TabStop = False
        Me.Text148.Text = "TextBox1"
        Me.Text148.Visible = False
        '
        'Text149
        '
        Me.Text149.Location = New System.Drawing.Point(80, 80)
        Me.Text149.Margin = New System.Windows.Forms.Padding(0)
        Me.Text149.Name = "Text149"
        Me.Text149.Size = New System.Drawing.Size(71, 22)
        Me.Text149.TabIndex = 349
        Me.Text149.TabStop = False
        Me.Text149.Text = "TextBox1"
        Me.Text149.Visible = False
        '
        'Text150
        '
        Me.Text150.Location = New System.Drawing.Point(88, 88)
        Me.Text150.Margin = New System.Windows.Forms.Padding(0)
        Me.Text150.Name = "Text150"
        Me.Text150.Size = New System.Drawing.Size(71, 22)
        Me.Text150.TabIndex = 350
        Me.Text150.TabStop = False
        Me.Text150.Text = "TextBox1"
        Me.Text150.Visible = False
        '
        'Text151
        '
        Me.Text151.Location = New System.Drawing.Point(96, 96)
        Me.Text151.Margin = New System.Windows.Forms.Padding(0)
        Me.Text151.Name = "Text151"
        Me.Text151.Size = New System.Drawing.Size(71, 22)
        Me.Text151.TabIndex = 351
        Me.Text151.TabStop = False
        Me.Text151.Text = "TextBox1"
        Me.Text151.Visible = False
        '
        'Text152
        '
        Me.Text152.Location = New System.Drawing.Point(104, 104)
        Me.Text152.Margin = New System.Windows.Forms.Padding(0)
        Me.Text152.Name = "Text152"
        Me.Text152.Size = New System.Drawing.Size(71, 22)
        Me.Text152.TabIndex = 352
        Me.Text152.TabStop = False
        Me.Text152.Text = "TextBox1"
        Me.Text152.Visible = False
        '
        'Text153
        '
        Me.Text153.Location = New System.Drawing.Point(112, 112)
        Me.Text153.Margin = New System.Windows.Forms.Padding(0)
        Me.Text153.Name = "Text153"
        Me.Text153.Size = New System.Drawing.Size(71, 22)
        Me.Text153.TabIndex = 353
        Me.Text153.TabStop = False
        Me.Text153.Text = "TextBox1"
        Me.Text153.Visible = False
        '
        'Text154
        '
        Me.Text154.Location = New System.Drawing.Point(120, 120)
        Me.Text154.Margin = New System.Windows.Forms.Padding(0)
        Me.Text154.Name = "Text154"
        Me.Text154.Size = New System.Drawing.Size(71, 22)
        Me.Text154.TabIndex = 354
        Me.Text154.TabStop = False
        Me.Text154.Text = "TextBox1"
        Me.Text154.Visible = False
        '
        'Text155
        '
        Me.Text155.Location = New System.Drawing.Point(128, 128)
        Me.Text155.Margin = New System.Windows.Forms.Padding(0)
        Me.Text155.Name = "Text155"
        Me.Text155.Size = New System.Drawing.Size(71, 22)
        Me.Text155.TabIndex = 355
        Me.Text155.TabStop = False
        Me.Text155.Text = "TextBox1"
        Me.Text155.Visible = False
        '
        'Text156
        '
        Me.Text156.Location = New System.Drawing.Point(136, 136)
        Me.Text156.Margin = New System.Windows.Forms.Padding(0)
        Me.Text156.Name = "Text156"
        Me.Text156.Size = New System.Drawing.Size(71, 22)
        Me.Text156.TabIndex = 356
        Me.Text156.TabStop = False
        Me.Text156.Text = "TextBox1"
        Me.Text156.Visible = False
        '
        'Text157
        '
        Me.Text157.Location = New System.Drawing.Point(144, 144)
        Me.Text157.Margin = New System.Windows.Forms.Padding(0)
        Me.Text157.Name = "Text157"
        Me.Text157.Size = New System.Drawing.Size(71, 22)
        Me.Text157.TabIndex = 357
        Me.Text157.TabStop = False
        Me.Text157.Text = "TextBox1"
        Me.Text157.Visible = False
        '
        'Text158
        '
        Me.Text158.Location = New System.Drawing.Point(152, 152)
        Me.Text158.Margin = New System.Windows.Forms.Padding(0)
        Me.Text158.Name = "Text158"
        Me.Text158.Size = New System.Drawing.Size(71, 22)
        Me.Text158.TabIndex = 358
        Me.Text158.TabStop = False
        Me.Text158.Text = "TextBox1"
        Me.Text158.Visible = False
        '
        'Text159
        '
        Me.Text159.Location = New System.Drawing.Point(160, 160)
        Me.Text159.Margin = New System.Windows.Forms.Padding(0)
        Me.Text159.Name = "Text159"
        Me.Text159.Size = New System.Drawing.Size(71, 22)
        Me.Text159.TabIndex = 359
        Me.Text159.TabStop = False
        Me.Text159.Text = "TextBox1"
        Me.Text159.Visible = False
        '
        'Text160
        '
        Me.Text160.Location = New System.Drawing.Point(168, 168)
        Me.Text160.Margin = New System.Windows.Forms.Padding(0)
        Me.Text160.Name = "Text160"
        Me.Text160.Size = New System.Drawing.Size(71, 22)
        Me.Text160.TabIndex = 360
        Me.Text160.TabStop = False
        Me.Text160.Text = "TextBox1"
        Me.Text160.Visible = False
        '
        'Text161
        '
        Me.Text161.Location = New System.Drawing.Point(176, 176)
        Me.Text161.Margin = New System.Windows.Forms.Padding(0)
        Me.Text161.Name = "Text161"
        Me.Text161.Size = New System.Drawing.Size(71, 22)
        Me.Text161.TabIndex = 361
        Me.Text161.TabStop = False
        Me.Text161.Text = "TextBox1"
        Me.Text161.Visible = False
        '
        'Text162
        '
        Me.Text162.Location = New System.Drawing.Point(184, 184)
        Me.Text162.Margin = New System.Windows.Forms.Padding(0)
        Me.Text162.Name = "Text162"
        Me.Text162.Size = New System.Drawing.Size(71, 22)
        Me.Text162.TabIndex = 362
        Me.Text162.TabStop = False
        Me.Text162.Text = "TextBox1"
        Me.Text162.Visible = False
        '
        'Text163
        '
        Me.Text163.Location = New System.Drawing.Point(192, 192)
        Me.Text163.Margin = New System.Windows.Forms.Padding(0)
        Me.Text163.Name = "Text163"
        Me.Text163.Size = New System.Drawing.Size(71, 22)
        Me.Text163.TabIndex = 363
        Me.Text163.TabStop = False
        Me.Text163.Text = "TextBox1"
        Me.Text163.Visible = False
        '
        'Text143
        '
        Me.Text143.Location = New System.Drawing.Point(200, 200)
        Me.Text143.Margin = New System.Windows.Forms.Padding(0)
        Me.Text143.Name = "Text143"
        Me.Text143.Size = New System.Drawing.Size(71, 22)
        Me.Text143.TabIndex = 364
        Me.Text143.TabStop = False
        Me.Text143.Text = "TextBox1"
        Me.Text143.Visible = False
        '
        'Text144
        '
        Me.Text144.Location = New System.Drawing.Point(208, 208)
        Me.Text144.Margin = New System.Windows.Forms.Padding(0)
        Me.Text144.Name = "Text144"
        Me.Text144.Size = New System.Drawing.Size(71, 22)
        Me.Text144.TabIndex = 365
        Me.Text144.TabStop = False
        Me.Text144.Text = "TextBox1"
        Me.Text144.Visible = False
        '
        'Text164
        '
        Me.Text164.Location = New System.Drawing.Point(216, 216)
        Me.Text164.Margin = New System.Windows.Forms.Padding(0)
        Me.Text164.Name = "Text164"
        Me.Text164.Size = New System.Drawing.Size(71, 22)
        Me.Text164.TabIndex = 366
        Me.Text164.TabStop = False
        Me.Text164.Text = "TextBox1"
        Me.Text164.Visible = False
        '
        'Text165
        '
        Me.Text165.Location = New System.Drawing.Point(224, 224)
        Me.Text165.Margin = New System.Windows.Forms.Padding(0)
        Me.Text165.Name = "Text165"
        Me.Text165.Size = New System.Drawing.Size(71, 22)
        Me.Text165.TabIndex = 367
        Me.Text165.TabStop = False
        Me.Text165.Text = "TextBox1"
        Me.Text165.Visible = False
        '
        'Text166
        '
        Me.Text166.Location = New System.Drawing.Point(232, 232)
        Me.Text166.Margin = New System.Windows.Forms.Padding(0)
        Me.Text166.Name = "Text166"
        Me.Text166.Size = New System.Drawing.Size(71, 22)
        Me.Text166.TabIndex = 368
        Me.Text166.TabStop = False
        Me.Text166.Text = "TextBox1"
        Me.Text166.Visible = False
        '
        'Text167
        '
        Me.Text167.Location = New System.Drawing.Point(240, 240)
        Me.Text167.Margin = New System.Windows.Forms.Padding(0)
        Me.Text167.Name = "Text167"
        Me.Text167.Size = New System.Drawing.Size(71, 22)
        Me.Text167.TabIndex = 369
        Me.Text167.TabStop = False
        Me.Text167.Text = "TextBox1"
        Me.Text167.Visible = False
        '
        'Text168
        '
        Me.Text168.Location = New System.Drawing.Point(248, 248)
        Me.Text168.Margin = New System.Windows.Forms.Padding(0)
        Me.Text168.Name = "Text168"
        Me.Text168.Size = New System.Drawing.Size(71, 22)
        Me.Text168.TabIndex = 370
        Me.Text168.TabStop = False
        Me.Text168.Text = "TextBox1"
        Me.Text168.Visible = False
        '
        'Text169
        '
        Me.Text169.Location = New System.Drawing.Point(256, 256)
        Me.Text169.Margin = New System.Windows.Forms.Padding(0)
        Me.Text169.Name = "Text169"
        Me.Text169.Size = New System.Drawing.Size(71, 22)
        Me.Text169.TabIndex = 371
        Me.Text169.TabStop = False
        Me.Text169.Text = "TextBox1"
        Me.Text169.Visible = False
        '
        'Text20
        '
        Me.Text20.Location = New System.Drawing.Point(720, 49)
        Me.Text20.Name = "Text20"
        Me.Text20.Size = New System.Drawing.Size(68, 22)
        Me.Text20.TabIndex = 372
        Me.Text20.Text = "Text20"
        Me.Text20.Visible = False
        '
        'Text21
        '
        Me.Text21.Location = New System.Drawing.Point(408, 269)
        Me.Text21.Name = "Text21"
        Me.Text21.Size = New System.Drawing.Size(68, 22)
        Me.Text21.TabIndex = 373
        Me.Text21.Text = "TextBox1"
        Me.Text21.Visible = False
        '
        'Text22
        '
        Me.Text22.Location = New System.Drawing.Point(416, 277)
        Me.Text22.Name = "Text22"
        Me.Text22.Size = New System.Drawing.Size(68, 22)
        Me.Text22.TabIndex = 374
        Me.Text22.Text = "TextBox1"
        Me.Text22.Visible = False
        '
        'Text23
        '
        Me.Text23.Location = New System.Drawing.Point(424, 285)
        Me.Text23.Name = "Text23"
        Me.Text23.Size = New System.Drawing.Size(68, 22)
        Me.Text23.TabIndex = 375
        Me.Text23.Text = "TextBox1"
        Me.Text23.Visible = False
        '
        'Text24
        '
        Me.Text24.Location = New System.Drawing.Point(432, 293)
        Me.Text24.Name = "Text24"
        Me.Text24.Size = New System.Drawing.Size(68, 22)
        Me.Text24.TabIndex = 376
        Me.Text24.Text = "TextBox1"
        Me.Text24.Visible = False
        '
        'Text25
        '
        Me.Text25.Location = New System.Drawing.Point(440, 301)
        Me.Text25.Name = "Text25"
        Me.Text25.Size = New System.Drawing.Size(68, 22)
        Me.Text25.TabIndex = 377
        Me.Text25.Text = "TextBox1"
        Me.Text25.Visible = False
        '
        'Text26
        '
        Me.Text26.Location = New System.Drawing.Point(448, 309)
        Me.Text26.Name = "Text26"
        Me.Text26.Size = New System.Drawing.Size(68, 22)
        Me.Text26.TabIndex = 378
        Me.Text26.Text = "TextBox1"
        Me.Text26.Visible = False
        '
        'Text27
        '
        Me.Text27.Location = New System.Drawing.Point(456, 317)
        Me.Text27.Name = "Text27"
        Me.Text27.Size = New System.Drawing.Size(68, 22)
        Me.Text27.TabIndex = 379
        Me.Text27.Text = "TextBox1"
        Me.Text27.Visible = False
        '
        'Text28
        '
        Me.Text28.Location = New System.Drawing.Point(464, 325)
        Me.Text28.Name = "Text28"
        Me.Text28.Size = New System.Drawing.Size(68, 22)
        Me.Text28.TabIndex = 380
        Me.Text28.Text = "TextBox1"
        Me.Text28.Visible = False
        '
        'Text29
        '
        Me.Text29.Location = New System.Drawing.Point(472, 333)
        Me.Text29.Name = "Text29"
        Me.Text29.Size = New System.Drawing.Size(68, 22)
        Me.Text29.TabIndex = 381
        Me.Text29.Text = "TextBox1"
        Me.Text29.Visible = False
        '
        'Text210
        '
        Me.Text210.Location = New System.Drawing.Point(480, 341)
        Me.Text210.Name = "Text210"
        Me.Text210.Size = New System.Drawing.Size(68, 22)
        Me.Text210.TabIndex = 382
        Me.Text210.Text = "TextBox1"
        Me.Text210.Visible = False
        '
        'Text211
        '
        Me.Text211.Location = New System.Drawing.Point(488, 349)
        Me.Text211.Name = "Text211"
        Me.Text211.Size = New System.Drawing.Size(68, 22)
        Me.Text211.TabIndex = 383
        Me.Text211.Text = "TextBox1"
        Me.Text211.Visible = False
        '
        'Text212
        '
        Me.Text212.Location = New System.Drawing.Point(496, 357)
        Me.Text212.Name = "Text212"
        Me.Text212.Size = New System.Drawing.Size(68, 22)
        Me.Text212.TabIndex = 384
        Me.Text212.Text = "TextBox1"
        Me.Text212.Visible = False
        '
        'Text213
        '
        Me.Text213.Location = New System.Drawing.Point(504, 365)
        Me.Text213.Name = "Text213"
    End Sub

End Class
