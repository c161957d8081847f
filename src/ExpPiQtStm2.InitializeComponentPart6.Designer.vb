Partial Class ExpPiQtStm2
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        Me.FrameDelivery.Location = New System.Drawing.Point(343, 353)
        Me.FrameDelivery.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Name = "FrameDelivery"
        Me.FrameDelivery.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameDelivery.Size = New System.Drawing.Size(100, 45)
        Me.FrameDelivery.TabIndex = 16401
        Me.FrameDelivery.TabStop = False
        Me.FrameDelivery.Text = "FrameDelivery"
        '
        'CmdItemType
        '
        Me.CmdItemType.Location = New System.Drawing.Point(179, 266)
        Me.CmdItemType.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdItemType.Name = "CmdItemType"
        Me.CmdItemType.Size = New System.Drawing.Size(75, 22)
        Me.CmdItemType.TabIndex = 16400
        Me.CmdItemType.Text = "CmdItemType"
        Me.CmdItemType.UseVisualStyleBackColor = True
        '
        'CmdMea1
        '
        Me.CmdMea1.Location = New System.Drawing.Point(511, 354)
        Me.CmdMea1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea1.Name = "CmdMea1"
        Me.CmdMea1.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea1.TabIndex = 16399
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
        Me.FrameItemType.TabIndex = 16397
        Me.FrameItemType.TabStop = False
        Me.FrameItemType.Text = "FramItemType"
        '
        'CmdMea0
        '
        Me.CmdMea0.Location = New System.Drawing.Point(172, 238)
        Me.CmdMea0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdMea0.Name = "CmdMea0"
        Me.CmdMea0.Size = New System.Drawing.Size(56, 22)
        Me.CmdMea0.TabIndex = 16398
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
        Me.FramDept.TabIndex = 16396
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
        Me.Cmd25.TabIndex = 16395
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
        Me.Cmd24.TabIndex = 16394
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
        Me.FramPage.TabIndex = 16379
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
        Me.FramOmk.TabIndex = 16378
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
        Me.FramSign.TabIndex = 16385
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
        Me.FramPrtKind.TabIndex = 16384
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
        Me.FramWord.TabIndex = 16383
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
        Me.FramPaper.TabIndex = 16382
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
        Me.FramDocKind.TabIndex = 16381
        Me.FramDocKind.TabStop = False
        Me.FramDocKind.Text = "FramDocKind"
        Me.FramDocKind.Visible = False
        '
        'CmdReturn
        '
        Me.CmdReturn.Location = New System.Drawing.Point(100, 276)
        Me.CmdReturn.Name = "CmdReturn"
        Me.CmdReturn.Size = New System.Drawing.Size(76, 23)
        Me.CmdReturn.TabIndex = 16377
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
        Me.FrameStk.TabIndex = 16386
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
        Me.FrameAcnt.TabIndex = 16380
        Me.FrameAcnt.TabStop = False
        Me.FrameAcnt.Text = "FrameAcnt"
        Me.FrameAcnt.Visible = False
        '
        'CmdDocKind
        '
        Me.CmdDocKind.Location = New System.Drawing.Point(97, 245)
        Me.CmdDocKind.Name = "CmdDocKind"
        Me.CmdDocKind.Size = New System.Drawing.Size(72, 23)
        Me.CmdDocKind.TabIndex = 16376
        Me.CmdDocKind.Text = "CmdDocKind"
        Me.CmdDocKind.UseVisualStyleBackColor = True
        Me.CmdDocKind.Visible = False
        '
        'CmdDo
        '
        Me.CmdDo.Location = New System.Drawing.Point(99, 214)
        Me.CmdDo.Name = "CmdDo"
        Me.CmdDo.Size = New System.Drawing.Size(64, 21)
        Me.CmdDo.TabIndex = 16375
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
        Me.LabelPirc.TabIndex = 16374
        Me.LabelPirc.Text = "LabelPirc"
        Me.LabelPirc.Visible = False
        '
        'CmdPrtSend
        '
        Me.CmdPrtSend.Location = New System.Drawing.Point(11, 243)
        Me.CmdPrtSend.Name = "CmdPrtSend"
        Me.CmdPrtSend.Size = New System.Drawing.Size(80, 20)
        Me.CmdPrtSend.TabIndex = 16373
        Me.CmdPrtSend.Text = "CmdPrtSend"
        Me.CmdPrtSend.UseVisualStyleBackColor = True
        Me.CmdPrtSend.Visible = False
        '
        'CmdPrtMore
        '
        Me.CmdPrtMore.Location = New System.Drawing.Point(10, 209)
        Me.CmdPrtMore.Name = "CmdPrtMore"
        Me.CmdPrtMore.Size = New System.Drawing.Size(81, 24)
        Me.CmdPrtMore.TabIndex = 16372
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
        Me.Label229.TabIndex = 16371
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
        Me.Label228.TabIndex = 16370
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
        Me.Label227.TabIndex = 16369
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
        Me.Label226.TabIndex = 16368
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
        Me.Label225.TabIndex = 16367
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
        Me.Label224.TabIndex = 16366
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
        Me.Label223.TabIndex = 16365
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
        Me.Label222.TabIndex = 16364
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
        Me.Label220.TabIndex = 16362
        Me.Label220.Text = "Label1"
        Me.Label220.Visible = False
        '
        'Label221
        '
        Me.Label221.AutoSize = True
        Me.Label221.Location = New System.Drawing.Point(7, -150)
        Me.Label221.Margin = New System.Windows.Forms.Padding(0)
        Me.Label221.Name = "Label221"
        Me.Label221.Size = New System.Drawing.Size(37, 12)
        Me.Label221.TabIndex = 16363
        Me.Label221.Text = "Label1"
        Me.Label221.Visible = False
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
        Me.FramBnd.TabIndex = 16361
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
        Me.LblNbr5.TabIndex = 16360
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
        Me.LblNbr4.TabIndex = 16359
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
        Me.LblNbr3.TabIndex = 16358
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
        Me.LblNbr2.TabIndex = 16357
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
        Me.LblNbr1.TabIndex = 16356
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
        Me.LblNbr0.TabIndex = 16355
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
        Me.LblExp20.TabIndex = 16354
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
        Me.LblExp19.TabIndex = 16353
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
        Me.LblExp18.TabIndex = 16352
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
        Me.LblExp17.TabIndex = 16351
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
        Me.LblExp16.TabIndex = 16350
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
        Me.LblExp15.TabIndex = 16349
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
        Me.LblExp14.TabIndex = 16348
        Me.LblExp14.Text = "Label1"
        Me.LblExp14.Visible = False
        '
        'LblExp13
        '
        Me.LblExp13.AutoSize = True
        Me.LblExp13.Location = New System.Drawing.Point(7, -150)
        Me.LblExp13.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp13.Name = "LblExp13"
        Me.LblExp13.Size = New System.Drawing.Size(37, 12)
        Me.LblExp13.TabIndex = 16347
        Me.LblExp13.Text = "Label1"
        Me.LblExp13.Visible = False
        '
        'LblExp12
        '
        Me.LblExp12.AutoSize = True
        Me.LblExp12.Location = New System.Drawing.Point(7, -150)
        Me.LblExp12.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp12.Name = "LblExp12"
        Me.LblExp12.Size = New System.Drawing.Size(37, 12)
        Me.LblExp12.TabIndex = 16346
        Me.LblExp12.Text = "Label1"
        Me.LblExp12.Visible = False
        '
        'LblExp11
        '
        Me.LblExp11.AutoSize = True
        Me.LblExp11.Location = New System.Drawing.Point(7, -150)
        Me.LblExp11.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp11.Name = "LblExp11"
        Me.LblExp11.Size = New System.Drawing.Size(37, 12)
        Me.LblExp11.TabIndex = 16345
        Me.LblExp11.Text = "Label1"
        Me.LblExp11.Visible = False
        '
        'LblExp10
        '
        Me.LblExp10.AutoSize = True
        Me.LblExp10.Location = New System.Drawing.Point(7, -150)
        Me.LblExp10.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp10.Name = "LblExp10"
        Me.LblExp10.Size = New System.Drawing.Size(37, 12)
        Me.LblExp10.TabIndex = 16344
        Me.LblExp10.Text = "Label1"
        Me.LblExp10.Visible = False
        '
        'LblExp9
        '
        Me.LblExp9.AutoSize = True
        Me.LblExp9.Location = New System.Drawing.Point(7, -150)
        Me.LblExp9.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp9.Name = "LblExp9"
        Me.LblExp9.Size = New System.Drawing.Size(37, 12)
        Me.LblExp9.TabIndex = 16343
        Me.LblExp9.Text = "Label1"
        Me.LblExp9.Visible = False
        '
        'LblExp8
        '
        Me.LblExp8.AutoSize = True
        Me.LblExp8.Location = New System.Drawing.Point(7, -150)
        Me.LblExp8.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp8.Name = "LblExp8"
        Me.LblExp8.Size = New System.Drawing.Size(37, 12)
        Me.LblExp8.TabIndex = 16342
        Me.LblExp8.Text = "Label1"
        Me.LblExp8.Visible = False
        '
        'LblExp7
        '
        Me.LblExp7.AutoSize = True
        Me.LblExp7.Location = New System.Drawing.Point(7, -150)
        Me.LblExp7.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp7.Name = "LblExp7"
        Me.LblExp7.Size = New System.Drawing.Size(37, 12)
        Me.LblExp7.TabIndex = 16341
        Me.LblExp7.Text = "Label1"
        Me.LblExp7.Visible = False
        '
        'LblExp6
        '
        Me.LblExp6.AutoSize = True
        Me.LblExp6.Location = New System.Drawing.Point(7, -150)
        Me.LblExp6.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp6.Name = "LblExp6"
        Me.LblExp6.Size = New System.Drawing.Size(37, 12)
        Me.LblExp6.TabIndex = 16340
        Me.LblExp6.Text = "Label1"
        Me.LblExp6.Visible = False
        '
        'LblExp5
        '
        Me.LblExp5.AutoSize = True
        Me.LblExp5.Location = New System.Drawing.Point(7, -150)
        Me.LblExp5.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp5.Name = "LblExp5"
        Me.LblExp5.Size = New System.Drawing.Size(37, 12)
        Me.LblExp5.TabIndex = 16339
        Me.LblExp5.Text = "Label1"
        Me.LblExp5.Visible = False
        '
        'LblExp4
        '
        Me.LblExp4.AutoSize = True
        Me.LblExp4.Location = New System.Drawing.Point(7, -150)
        Me.LblExp4.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp4.Name = "LblExp4"
        Me.LblExp4.Size = New System.Drawing.Size(37, 12)
        Me.LblExp4.TabIndex = 16338
        Me.LblExp4.Text = "Label1"
        Me.LblExp4.Visible = False
        '
        'LblExp3
        '
        Me.LblExp3.AutoSize = True
        Me.LblExp3.Location = New System.Drawing.Point(7, -150)
        Me.LblExp3.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp3.Name = "LblExp3"
        Me.LblExp3.Size = New System.Drawing.Size(37, 12)
        Me.LblExp3.TabIndex = 16337
        Me.LblExp3.Text = "Label1"
        Me.LblExp3.Visible = False
        '
        'LblExp2
        '
        Me.LblExp2.AutoSize = True
        Me.LblExp2.Location = New System.Drawing.Point(7, -150)
        Me.LblExp2.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp2.Name = "LblExp2"
        Me.LblExp2.Size = New System.Drawing.Size(37, 12)
        Me.LblExp2.TabIndex = 16336
        Me.LblExp2.Text = "Label1"
        Me.LblExp2.Visible = False
        '
        'LblExp1
        '
        Me.LblExp1.AutoSize = True
        Me.LblExp1.Location = New System.Drawing.Point(7, -150)
        Me.LblExp1.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp1.Name = "LblExp1"
        Me.LblExp1.Size = New System.Drawing.Size(37, 12)
        Me.LblExp1.TabIndex = 16335
        Me.LblExp1.Text = "Label1"
        Me.LblExp1.Visible = False
        '
        'LblExp0
        '
        Me.LblExp0.AutoSize = True
        Me.LblExp0.Location = New System.Drawing.Point(468, -47)
        Me.LblExp0.Margin = New System.Windows.Forms.Padding(0)
        Me.LblExp0.Name = "LblExp0"
        Me.LblExp0.Size = New System.Drawing.Size(46, 12)
        Me.LblExp0.TabIndex = 16334
        Me.LblExp0.Text = "LblExp0"
        Me.LblExp0.Visible = False
        '
        'Label510
        '
        Me.Label510.AutoSize = True
        Me.Label510.Location = New System.Drawing.Point(7, -150)
        Me.Label510.Margin = New System.Windows.Forms.Padding(0)
        Me.Label510.Name = "Label510"
        Me.Label510.Size = New System.Drawing.Size(37, 12)
        Me.Label510.TabIndex = 16333
        Me.Label510.Text = "Label1"
        Me.Label510.Visible = False
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(7, -150)
        Me.Label59.Margin = New System.Windows.Forms.Padding(0)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(37, 12)
        Me.Label59.TabIndex = 16332
        Me.Label59.Text = "Label1"
        Me.Label59.Visible = False
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(7, -150)
        Me.Label58.Margin = New System.Windows.Forms.Padding(0)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(37, 12)
        Me.Label58.TabIndex = 16331
        Me.Label58.Text = "Label1"
        Me.Label58.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(7, -150)
        Me.Label57.Margin = New System.Windows.Forms.Padding(0)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(37, 12)
        Me.Label57.TabIndex = 16330
        Me.Label57.Text = "Label1"
        Me.Label57.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(7, -150)
        Me.Label56.Margin = New System.Windows.Forms.Padding(0)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(37, 12)
        Me.Label56.TabIndex = 16329
        Me.Label56.Text = "Label1"
        Me.Label56.Visible = False
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(7, -150)
        Me.Label55.Margin = New System.Windows.Forms.Padding(0)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(37, 12)
        Me.Label55.TabIndex = 16328
        Me.Label55.Text = "Label1"
        Me.Label55.Visible = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(7, -150)
        Me.Label54.Margin = New System.Windows.Forms.Padding(0)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(37, 12)
        Me.Label54.TabIndex = 16327
        Me.Label54.Text = "Label1"
        Me.Label54.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(7, -150)
        Me.Label53.Margin = New System.Windows.Forms.Padding(0)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(37, 12)
        Me.Label53.TabIndex = 16326
        Me.Label53.Text = "Label1"
        Me.Label53.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(7, -150)
        Me.Label52.Margin = New System.Windows.Forms.Padding(0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(37, 12)
        Me.Label52.TabIndex = 16325
        Me.Label52.Text = "Label1"
        Me.Label52.Visible = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(7, -150)
        Me.Label51.Margin = New System.Windows.Forms.Padding(0)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(37, 12)
        Me.Label51.TabIndex = 16324
        Me.Label51.Text = "Label1"
        Me.Label51.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(471, -68)
        Me.Label50.Margin = New System.Windows.Forms.Padding(0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(43, 12)
        Me.Label50.TabIndex = 16323
        Me.Label50.Text = "Label50"
        Me.Label50.Visible = False
        '
        'CmdAray2
        '
        Me.CmdAray2.Location = New System.Drawing.Point(375, 218)
        Me.CmdAray2.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray2.Name = "CmdAray2"
        Me.CmdAray2.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray2.TabIndex = 16541
        Me.CmdAray2.TabStop = False
        Me.CmdAray2.Text = "Button1"
        Me.CmdAray2.UseVisualStyleBackColor = True
        Me.CmdAray2.Visible = False
        '
        'CmdAray1
        '
        Me.CmdAray1.Location = New System.Drawing.Point(367, 210)
        Me.CmdAray1.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray1.Name = "CmdAray1"
        Me.CmdAray1.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray1.TabIndex = 16540
        Me.CmdAray1.TabStop = False
        Me.CmdAray1.Text = "Button1"
        Me.CmdAray1.UseVisualStyleBackColor = True
        Me.CmdAray1.Visible = False
        '
        'CmdAray0
        '
        Me.CmdAray0.Location = New System.Drawing.Point(234, 235)
        Me.CmdAray0.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdAray0.Name = "CmdAray0"
        Me.CmdAray0.Size = New System.Drawing.Size(61, 24)
        Me.CmdAray0.TabIndex = 16539
        Me.CmdAray0.TabStop = False
        Me.CmdAray0.Text = "CmdAray0"
        Me.CmdAray0.UseVisualStyleBackColor = True
        Me.CmdAray0.Visible = False
        '
        'CmdEsc
        '
        Me.CmdEsc.Location = New System.Drawing.Point(416, 177)
        Me.CmdEsc.Margin = New System.Windows.Forms.Padding(0)
        Me.CmdEsc.Name = "CmdEsc"
        Me.CmdEsc.Size = New System.Drawing.Size(54, 25)
        Me.CmdEsc.TabIndex = 16538
        Me.CmdEsc.Text = "CmdEsc"
        Me.CmdEsc.UseVisualStyleBackColor = True
        Me.CmdEsc.Visible = False
        '
        'FrameRmk
        '
        Me.FrameRmk.Controls.Add(Me.OptRmk1)
        Me.FrameRmk.Controls.Add(Me.OptRmk0)
        Me.FrameRmk.Location = New System.Drawing.Point(359, 479)
        Me.FrameRmk.Margin = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Name = "FrameRmk"
        Me.FrameRmk.Padding = New System.Windows.Forms.Padding(0)
        Me.FrameRmk.Size = New System.Drawing.Size(90, 54)
        Me.FrameRmk.TabIndex = 16537
        Me.FrameRmk.TabStop = False
        Me.FrameRmk.Text = "FrameRmk"
        Me.FrameRmk.Visible = False
        '
        'Text8110
        '
        Me.Text8110.Location = New System.Drawing.Point(639, 480)
        Me.Text8110.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8110.Name = "Text8110"
        Me.Text8110.Size = New System.Drawing.Size(58, 22)
        Me.Text8110.TabIndex = 16536
        Me.Text8110.Text = "TextBox1"
        Me.Text8110.Visible = False
        '
        'Text8109
        '
        Me.Text8109.Location = New System.Drawing.Point(631, 472)
        Me.Text8109.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8109.Name = "Text8109"
        Me.Text8109.Size = New System.Drawing.Size(58, 22)
        Me.Text8109.TabIndex = 16535
        Me.Text8109.Text = "TextBox1"
        Me.Text8109.Visible = False
        '
        'Text8108
        '
        Me.Text8108.Location = New System.Drawing.Point(623, 464)
        Me.Text8108.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8108.Name = "Text8108"
        Me.Text8108.Size = New System.Drawing.Size(58, 22)
        Me.Text8108.TabIndex = 16534
        Me.Text8108.Text = "TextBox1"
        Me.Text8108.Visible = False
        '
        'Text8107
        '
        Me.Text8107.Location = New System.Drawing.Point(615, 456)
        Me.Text8107.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8107.Name = "Text8107"
        Me.Text8107.Size = New System.Drawing.Size(58, 22)
        Me.Text8107.TabIndex = 16533
        Me.Text8107.Text = "TextBox1"
        Me.Text8107.Visible = False
        '
        'Text106
        '
        Me.Text106.Location = New System.Drawing.Point(607, 448)
        Me.Text106.Margin = New System.Windows.Forms.Padding(0)
        Me.Text106.Name = "Text106"
        Me.Text106.Size = New System.Drawing.Size(58, 22)
        Me.Text106.TabIndex = 16532
        Me.Text106.Text = "TextBox1"
        Me.Text106.Visible = False
        '
        'Text105
        '
        Me.Text105.Location = New System.Drawing.Point(599, 440)
        Me.Text105.Margin = New System.Windows.Forms.Padding(0)
        Me.Text105.Name = "Text105"
        Me.Text105.Size = New System.Drawing.Size(58, 22)
        Me.Text105.TabIndex = 16531
        Me.Text105.Text = "TextBox1"
        Me.Text105.Visible = False
        '
        'Text8104
        '
        Me.Text8104.Location = New System.Drawing.Point(591, 432)
        Me.Text8104.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8104.Name = "Text8104"
        Me.Text8104.Size = New System.Drawing.Size(58, 22)
        Me.Text8104.TabIndex = 16530
        Me.Text8104.Text = "TextBox1"
        Me.Text8104.Visible = False
        '
        'Text8103
        '
        Me.Text8103.Location = New System.Drawing.Point(583, 424)
        Me.Text8103.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8103.Name = "Text8103"
        Me.Text8103.Size = New System.Drawing.Size(58, 22)
        Me.Text8103.TabIndex = 16529
        Me.Text8103.Text = "TextBox1"
        Me.Text8103.Visible = False
        '
        'Text8102
        '
        Me.Text8102.Location = New System.Drawing.Point(575, 416)
        Me.Text8102.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8102.Name = "Text8102"
        Me.Text8102.Size = New System.Drawing.Size(58, 22)
        Me.Text8102.TabIndex = 16528
        Me.Text8102.Text = "TextBox1"
        Me.Text8102.Visible = False
        '
        'Text8100
        '
        Me.Text8100.Location = New System.Drawing.Point(559, 400)
        Me.Text8100.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8100.Name = "Text8100"
        Me.Text8100.Size = New System.Drawing.Size(58, 22)
        Me.Text8100.TabIndex = 16526
        Me.Text8100.Text = "TextBox1"
        Me.Text8100.Visible = False
        '
        'Text899
        '
        Me.Text899.Location = New System.Drawing.Point(551, 392)
        Me.Text899.Margin = New System.Windows.Forms.Padding(0)
        Me.Text899.Name = "Text899"
        Me.Text899.Size = New System.Drawing.Size(58, 22)
        Me.Text899.TabIndex = 16525
        Me.Text899.Text = "TextBox1"
        Me.Text899.Visible = False
        '
        'Text897
        '
        Me.Text897.Location = New System.Drawing.Point(535, 376)
        Me.Text897.Margin = New System.Windows.Forms.Padding(0)
        Me.Text897.Name = "Text897"
        Me.Text897.Size = New System.Drawing.Size(58, 22)
        Me.Text897.TabIndex = 16523
        Me.Text897.Text = "TextBox1"
        Me.Text897.Visible = False
        '
        'Text896
        '
        Me.Text896.Location = New System.Drawing.Point(527, 368)
        Me.Text896.Margin = New System.Windows.Forms.Padding(0)
        Me.Text896.Name = "Text896"
        Me.Text896.Size = New System.Drawing.Size(58, 22)
        Me.Text896.TabIndex = 16522
        Me.Text896.Text = "TextBox1"
        Me.Text896.Visible = False
        '
        'Text8101
        '
        Me.Text8101.Location = New System.Drawing.Point(567, 408)
        Me.Text8101.Margin = New System.Windows.Forms.Padding(0)
        Me.Text8101.Name = "Text8101"
        Me.Text8101.Size = New System.Drawing.Size(58, 22)
        Me.Text8101.TabIndex = 16527
        Me.Text8101.Text = "TextBox1"
        Me.Text8101.Visible = False
        '
        'Text898
        '
        Me.Text898.Location = New System.Drawing.Point(543, 384)
        Me.Text898.Margin = New System.Windows.Forms.Padding(0)
        Me.Text898.Name = "Text898"
        Me.Text898.Size = New System.Drawing.Size(58, 22)
        Me.Text898.TabIndex = 16524
        Me.Text898.Text = "TextBox1"
        Me.Text898.Visible = False
        '
        'Text895
        '
        Me.Text895.Location = New System.Drawing.Point(519, 360)
        Me.Text895.Margin = New System.Windows.Forms.Padding(0)
        Me.Text895.Name = "Text895"
        Me.Text895.Size = New System.Drawing.Size(58, 22)
        Me.Text895.TabIndex = 16521
        Me.Text895.Text = "TextBox1"
        Me.Text895.Visible = False
        '
        'Text894
        '
        Me.Text894.Location = New System.Drawing.Point(511, 352)
        Me.Text894.Margin = New System.Windows.Forms.Padding(0)
        Me.Text894.Name = "Text894"
        Me.Text894.Size = New System.Drawing.Size(58, 22)
        Me.Text894.TabIndex = 16520
        Me.Text894.Text = "TextBox1"
        Me.Text894.Visible = False
        '
        'Text890
        '
        Me.Text890.Location = New System.Drawing.Point(479, 320)
        Me.Text890.Margin = New System.Windows.Forms.Padding(0)
        Me.Text890.Name = "Text890"
        Me.Text890.Size = New System.Drawing.Size(58, 22)
        Me.Text890.TabIndex = 16516
        Me.Text890.Text = "TextBox1"
        Me.Text890.Visible = False
        '
        'Text893
        '
        Me.Text893.Location = New System.Drawing.Point(503, 344)
        Me.Text893.Margin = New System.Windows.Forms.Padding(0)
        Me.Text893.Name = "Text893"
        Me.Text893.Size = New System.Drawing.Size(58, 22)
        Me.Text893.TabIndex = 16519
        Me.Text893.Text = "TextBox1"
        Me.Text893.Visible = False
        '
        'Text892
        '
        Me.Text892.Location = New System.Drawing.Point(495, 336)
        Me.Text892.Margin = New System.Windows.Forms.Padding(0)
        Me.Text892.Name = "Text892"
        Me.Text892.Size = New System.Drawing.Size(58, 22)
        Me.Text892.TabIndex = 16518
        Me.Text892.Text = "TextBox1"
        Me.Text892.Visible = False
        '
        'Text891
        '
        Me.Text891.Location = New System.Drawing.Point(487, 328)
        Me.Text891.Margin = New System.Windows.Forms.Padding(0)
        Me.Text891.Name = "Text891"
        Me.Text891.Size = New System.Drawing.Size(58, 22)
        Me.Text891.TabIndex = 16517
        Me.Text891.Text = "TextBox1"
        Me.Text891.Visible = False
        '
        'Text889
        '
        Me.Text889.Location = New System.Drawing.Point(471, 312)
        Me.Text889.Margin = New System.Windows.Forms.Padding(0)
        Me.Text889.Name = "Text889"
        Me.Text889.Size = New System.Drawing.Size(58, 22)
        Me.Text889.TabIndex = 16515
        Me.Text889.Text = "TextBox1"
        Me.Text889.Visible = False
        '
        'Text887
        '
        Me.Text887.Location = New System.Drawing.Point(455, 296)
        Me.Text887.Margin = New System.Windows.Forms.Padding(0)
        Me.Text887.Name = "Text887"
        Me.Text887.Size = New System.Drawing.Size(58, 22)
        Me.Text887.TabIndex = 16513
        Me.Text887.Text = "TextBox1"
        Me.Text887.Visible = False
        '
        'Text886
        '
        Me.Text886.Location = New System.Drawing.Point(447, 288)
        Me.Text886.Margin = New System.Windows.Forms.Padding(0)
        Me.Text886.Name = "Text886"
        Me.Text886.Size = New System.Drawing.Size(58, 22)
        Me.Text886.TabIndex = 16512
        Me.Text886.Text = "TextBox1"
        Me.Text886.Visible = False
        '
        'Text884
        '
        Me.Text884.Location = New System.Drawing.Point(439, 280)
        Me.Text884.Margin = New System.Windows.Forms.Padding(0)
        Me.Text884.Name = "Text884"
        Me.Text884.Size = New System.Drawing.Size(58, 22)
        Me.Text884.TabIndex = 16511
        Me.Text884.Text = "TextBox1"
        Me.Text884.Visible = False
        '
        'Text885
        '
        Me.Text885.Location = New System.Drawing.Point(431, 272)
        Me.Text885.Margin = New System.Windows.Forms.Padding(0)
        Me.Text885.Name = "Text885"
        Me.Text885.Size = New System.Drawing.Size(58, 22)
        Me.Text885.TabIndex = 16510
        Me.Text885.Text = "TextBox1"
        Me.Text885.Visible = False
        '
        'Text883
        '
        Me.Text883.Location = New System.Drawing.Point(423, 264)
        Me.Text883.Margin = New System.Windows.Forms.Padding(0)
        Me.Text883.Name = "Text883"
        Me.Text883.Size = New System.Drawing.Size(58, 22)
        Me.Text883.TabIndex = 16509
        Me.Text883.Text = "TextBox1"
        Me.Text883.Visible = False
        '
        'Text888
        '
        Me.Text888.Location = New System.Drawing.Point(463, 304)
        Me.Text888.Margin = New System.Windows.Forms.Padding(0)
        Me.Text888.Name = "Text888"
        Me.Text888.Size = New System.Drawing.Size(58, 22)
        Me.Text888.TabIndex = 16514
        Me.Text888.Text = "TextBox1"
        Me.Text888.Visible = False
        '
        'Text882
        '
        Me.Text882.Location = New System.Drawing.Point(415, 256)
        Me.Text882.Margin = New System.Windows.Forms.Padding(0)
        Me.Text882.Name = "Text882"
        Me.Text882.Size = New System.Drawing.Size(58, 22)
        Me.Text882.TabIndex = 16508
        Me.Text882.Text = "TextBox1"
        Me.Text882.Visible = False
        '
        'Text881
        '
        Me.Text881.Location = New System.Drawing.Point(407, 248)
        Me.Text881.Margin = New System.Windows.Forms.Padding(0)
        Me.Text881.Name = "Text881"
        Me.Text881.Size = New System.Drawing.Size(58, 22)
        Me.Text881.TabIndex = 16507
        Me.Text881.Text = "TextBox1"
        Me.Text881.Visible = False
        '
        'Text880
        '
        Me.Text880.Location = New System.Drawing.Point(399, 240)
        Me.Text880.Margin = New System.Windows.Forms.Padding(0)
        Me.Text880.Name = "Text880"
        Me.Text880.Size = New System.Drawing.Size(58, 22)
        Me.Text880.TabIndex = 16506
        Me.Text880.Text = "TextBox1"
        Me.Text880.Visible = False
        '
        'Text879
        '
        Me.Text879.Location = New System.Drawing.Point(391, 232)
        Me.Text879.Margin = New System.Windows.Forms.Padding(0)
        Me.Text879.Name = "Text879"
        Me.Text879.Size = New System.Drawing.Size(58, 22)
        Me.Text879.TabIndex = 16505
        Me.Text879.Text = "TextBox1"
        Me.Text879.Visible = False
        '
        'Text878
        '
        Me.Text878.Location = New System.Drawing.Point(383, 224)
        Me.Text878.Margin = New System.Windows.Forms.Padding(0)
        Me.Text878.Name = "Text878"
        Me.Text878.Size = New System.Drawing.Size(58, 22)
        Me.Text878.TabIndex = 16504
        Me.Text878.Text = "TextBox1"
        Me.Text878.Visible = False
        '
        'Text877
        '
        Me.Text877.Location = New System.Drawing.Point(375, 216)
        Me.Text877.Margin = New System.Windows.Forms.Padding(0)
        Me.Text877.Name = "Text877"
        Me.Text877.Size = New System.Drawing.Size(58, 22)
        Me.Text877.TabIndex = 16503
        Me.Text877.Text = "TextBox1"
        Me.Text877.Visible = False
        '
        'Text876
        '
        Me.Text876.Location = New System.Drawing.Point(367, 208)
        Me.Text876.Margin = New System.Windows.Forms.Padding(0)
        Me.Text876.Name = "Text876"
        Me.Text876.Size = New System.Drawing.Size(58, 22)
        Me.Text876.TabIndex = 16502
        Me.Text876.Text = "TextBox1"
        Me.Text876.Visible = False
        '
        'Text875
        '
        Me.Text875.Location = New System.Drawing.Point(359, 200)
        Me.Text875.Margin = New System.Windows.Forms.Padding(0)
        Me.Text875.Name = "Text875"
        Me.Text875.Size = New System.Drawing.Size(58, 22)
        Me.Text875.TabIndex = 16501
        Me.Text875.Text = "TextBox1"
        Me.Text875.Visible = False
        '
        'Text874
        '
        Me.Text874.Location = New System.Drawing.Point(351, 192)
        Me.Text874.Margin = New System.Windows.Forms.Padding(0)
        Me.Text874.Name = "Text874"
        Me.Text874.Size = New System.Drawing.Size(58, 22)
        Me.Text874.TabIndex = 16500
        Me.Text874.Text = "TextBox1"
        Me.Text874.Visible = False
        '
        'Text873
        '
        Me.Text873.Location = New System.Drawing.Point(343, 184)
        Me.Text873.Margin = New System.Windows.Forms.Padding(0)
        Me.Text873.Name = "Text873"
        Me.Text873.Size = New System.Drawing.Size(58, 22)
        Me.Text873.TabIndex = 16499
        Me.Text873.Text = "TextBox1"
        Me.Text873.Visible = False
        '
        'Text872
        '
        Me.Text872.Location = New System.Drawing.Point(335, 176)
        Me.Text872.Margin = New System.Windows.Forms.Padding(0)
        Me.Text872.Name = "Text872"
        Me.Text872.Size = New System.Drawing.Size(58, 22)
        Me.Text872.TabIndex = 16498
        Me.Text872.Text = "TextBox1"
        Me.Text872.Visible = False
        '
        'Text871
        '
        Me.Text871.Location = New System.Drawing.Point(327, 168)
        Me.Text871.Margin = New System.Windows.Forms.Padding(0)
        Me.Text871.Name = "Text871"
        Me.Text871.Size = New System.Drawing.Size(58, 22)
        Me.Text871.TabIndex = 16497
        Me.Text871.Text = "TextBox1"
        Me.Text871.Visible = False
        '
        'Text870
        '
        Me.Text870.Location = New System.Drawing.Point(319, 160)
        Me.Text870.Margin = New System.Windows.Forms.Padding(0)
        Me.Text870.Name = "Text870"
        Me.Text870.Size = New System.Drawing.Size(58, 22)
        Me.Text870.TabIndex = 16496
        Me.Text870.Text = "TextBox1"
        Me.Text870.Visible = False
        '
        'Text869
        '
        Me.Text869.Location = New System.Drawing.Point(311, 152)
        Me.Text869.Margin = New System.Windows.Forms.Padding(0)
        Me.Text869.Name = "Text869"
        Me.Text869.Size = New System.Drawing.Size(58, 22)
        Me.Text869.TabIndex = 16495
        Me.Text869.Text = "TextBox1"
        Me.Text869.Visible = False
        '
        'Text868
        '
        Me.Text868.Location = New System.Drawing.Point(303, 144)
        Me.Text868.Margin = New System.Windows.Forms.Padding(0)
        Me.Text868.Name = "Text868"
        Me.Text868.Size = New System.Drawing.Size(58, 22)
        Me.Text868.TabIndex = 16494
        Me.Text868.Text = "TextBox1"
        Me.Text868.Visible = False
        '
        'Text867
        '
        Me.Text867.Location = New System.Drawing.Point(295, 136)
        Me.Text867.Margin = New System.Windows.Forms.Padding(0)
        Me.Text867.Name = "Text867"
        Me.Text867.Size = New System.Drawing.Size(58, 22)
        Me.Text867.TabIndex = 16493
        Me.Text867.Text = "TextBox1"
        Me.Text867.Visible = False
        '
        'Text866
        '
        Me.Text866.Location = New System.Drawing.Point(287, 128)
        Me.Text866.Margin = New System.Windows.Forms.Padding(0)
        Me.Text866.Name = "Text866"
        Me.Text866.Size = New System.Drawing.Size(58, 22)
        Me.Text866.TabIndex = 16492
        Me.Text866.Text = "TextBox1"
        Me.Text866.Visible = False
        '
        'Text865
        '
        Me.Text865.Location = New System.Drawing.Point(279, 120)
        Me.Text865.Margin = New System.Windows.Forms.Padding(0)
        Me.Text865.Name = "Text865"
        Me.Text865.Size = New System.Drawing.Size(58, 22)
        Me.Text865.TabIndex = 16491
        Me.Text865.Text = "TextBox1"
        Me.Text865.Visible = False
        '
        'Text864
        '
        Me.Text864.Location = New System.Drawing.Point(271, 112)
        Me.Text864.Margin = New System.Windows.Forms.Padding(0)
        Me.Text864.Name = "Text864"
        Me.Text864.Size = New System.Drawing.Size(58, 22)
        Me.Text864.TabIndex = 16490
        Me.Text864.Text = "TextBox1"
        Me.Text864.Visible = False
        '
        'Text863
        '
        Me.Text863.Location = New System.Drawing.Point(263, 104)
        Me.Text863.Margin = New System.Windows.Forms.Padding(0)
        Me.Text863.Name = "Text863"
        Me.Text863.Size = New System.Drawing.Size(58, 22)
        Me.Text863.TabIndex = 16489
        Me.Text863.Text = "TextBox1"
        Me.Text863.Visible = False
        '
        'Text862
        '
        Me.Text862.Location = New System.Drawing.Point(255, 96)
        Me.Text862.Margin = New System.Windows.Forms.Padding(0)
        Me.Text862.Name = "Text862"
        Me.Text862.Size = New System.Drawing.Size(58, 22)
        Me.Text862.TabIndex = 16488
        Me.Text862.Text = "TextBox1"
        Me.Text862.Visible = False
        '
        'Text861
        '
        Me.Text861.Location = New System.Drawing.Point(247, 88)
        Me.Text861.Margin = New System.Windows.Forms.Padding(0)
        Me.Text861.Name = "Text861"
        Me.Text861.Size = New System.Drawing.Size(58, 22)
        Me.Text861.TabIndex = 16487
        Me.Text861.Text = "TextBox1"
        Me.Text861.Visible = False
        '
        'Text859
        '
        Me.Text859.Location = New System.Drawing.Point(231, 72)
        Me.Text859.Margin = New System.Windows.Forms.Padding(0)
        Me.Text859.Name = "Text859"
        Me.Text859.Size = New System.Drawing.Size(58, 22)
        Me.Text859.TabIndex = 16485
        Me.Text859.Text = "TextBox1"
        Me.Text859.Visible = False
        '
        'Text860
        '
        Me.Text860.Location = New System.Drawing.Point(239, 80)
        Me.Text860.Margin = New System.Windows.Forms.Padding(0)
        Me.Text860.Name = "Text860"
        Me.Text860.Size = New System.Drawing.Size(58, 22)
        Me.Text860.TabIndex = 16486
        Me.Text860.Text = "TextBox1"
        Me.Text860.Visible = False
        '
        'Text858
        '
        Me.Text858.Location = New System.Drawing.Point(223, 64)
        Me.Text858.Margin = New System.Windows.Forms.Padding(0)
        Me.Text858.Name = "Text858"
        Me.Text858.Size = New System.Drawing.Size(58, 22)
        Me.Text858.TabIndex = 16484
        Me.Text858.Text = "TextBox1"
        Me.Text858.Visible = False
        '
        'Text857
        '
        Me.Text857.Location = New System.Drawing.Point(215, 56)
        Me.Text857.Margin = New System.Windows.Forms.Padding(0)
        Me.Text857.Name = "Text857"
        Me.Text857.Size = New System.Drawing.Size(58, 22)
        Me.Text857.TabIndex = 16483
        Me.Text857.Text = "TextBox1"
        Me.Text857.Visible = False
        '
        'Text856
        '
        Me.Text856.Location = New System.Drawing.Point(207, 48)
        Me.Text856.Margin = New System.Windows.Forms.Padding(0)
        Me.Text856.Name = "Text856"
        Me.Text856.Size = New System.Drawing.Size(58, 22)
        Me.Text856.TabIndex = 16482
        Me.Text856.Text = "TextBox1"
        Me.Text856.Visible = False
        '
        'Text855
        '
        Me.Text855.Location = New System.Drawing.Point(199, 40)
        Me.Text855.Margin = New System.Windows.Forms.Padding(0)
        Me.Text855.Name = "Text855"
        Me.Text855.Size = New System.Drawing.Size(58, 22)
        Me.Text855.TabIndex = 16481
        Me.Text855.Text = "TextBox1"
        Me.Text855.Visible = False
        '
        'Text854
        '
        Me.Text854.Location = New System.Drawing.Point(191, 32)
        Me.Text854.Margin = New System.Windows.Forms.Padding(0)
        Me.Text854.Name = "Text854"
        Me.Text854.Size = New System.Drawing.Size(58, 22)
        Me.Text854.TabIndex = 16480
        Me.Text854.Text = "TextBox1"
        Me.Text854.Visible = False
        '
        'Text853
        '
        Me.Text853.Location = New System.Drawing.Point(183, 24)
        Me.Text853.Margin = New System.Windows.Forms.Padding(0)
        Me.Text853.Name = "Text853"
        Me.Text853.Size = New System.Drawing.Size(58, 22)
        Me.Text853.TabIndex = 16479
        Me.Text853.Text = "TextBox1"
        Me.Text853.Visible = False
        '
        'Text852
        '
        Me.Text852.Location = New System.Drawing.Point(175, 16)
        Me.Text852.Margin = New System.Windows.Forms.Padding(0)
        Me.Text852.Name = "Text852"
        Me.Text852.Size = New System.Drawing.Size(58, 22)
        Me.Text852.TabIndex = 16478
        Me.Text852.Text = "TextBox1"
        Me.Text852.Visible = False
        '
        'Text851
        '
        Me.Text851.Location = New System.Drawing.Point(167, 8)
        Me.Text851.Margin = New System.Windows.Forms.Padding(0)
        Me.Text851.Name = "Text851"
        Me.Text851.Size = New System.Drawing.Size(58, 22)
        Me.Text851.TabIndex = 16477
        Me.Text851.Text = "TextBox1"
        Me.Text851.Visible = False
        '
        'Text850
        '
        Me.Text850.Location = New System.Drawing.Point(159, 0)
        Me.Text850.Margin = New System.Windows.Forms.Padding(0)
        Me.Text850.Name = "Text850"
        Me.Text850.Size = New System.Drawing.Size(58, 22)
        Me.Text850.TabIndex = 16476
        Me.Text850.Text = "TextBox1"
        Me.Text850.Visible = False
        '
        'Text849
        '
        Me.Text849.Location = New System.Drawing.Point(151, -8)
        Me.Text849.Margin = New System.Windows.Forms.Padding(0)
        Me.Text849.Name = "Text849"
        Me.Text849.Size = New System.Drawing.Size(58, 22)
        Me.Text849.TabIndex = 16475
        Me.Text849.Text = "TextBox1"
        Me.Text849.Visible = False
        '
        'Text848
        '
        Me.Text848.Location = New System.Drawing.Point(143, -16)
        Me.Text848.Margin = New System.Windows.Forms.Padding(0)
        Me.Text848.Name = "Text848"
        Me.Text848.Size = New System.Drawing.Size(58, 22)
        Me.Text848.TabIndex = 16474
        Me.Text848.Text = "TextBox1"
        Me.Text848.Visible = False
        '
        'Text847
        '
        Me.Text847.Location = New System.Drawing.Point(135, -24)
        Me.Text847.Margin = New System.Windows.Forms.Padding(0)
        Me.Text847.Name = "Text847"
        Me.Text847.Size = New System.Drawing.Size(58, 22)
        Me.Text847.TabIndex = 16473
        Me.Text847.Text = "TextBox1"
        Me.Text847.Visible = False
        '
        'Text846
        '
        Me.Text846.Location = New System.Drawing.Point(127, -32)
        Me.Text846.Margin = New System.Windows.Forms.Padding(0)
        Me.Text846.Name = "Text846"
        Me.Text846.Size = New System.Drawing.Size(58, 22)
        Me.Text846.TabIndex = 16472
        Me.Text846.Text = "TextBox1"
        Me.Text846.Visible = False
        '
        'Text845
        '
        Me.Text845.Location = New System.Drawing.Point(119, -40)
        Me.Text845.Margin = New System.Windows.Forms.Padding(0)
        Me.Text845.Name = "Text845"
        Me.Text845.Size = New System.Drawing.Size(58, 22)
        Me.Text845.TabIndex = 16471
        Me.Text845.Text = "TextBox1"
        Me.Text845.Visible = False
        '
        'Text844
        '
        Me.Text844.Location = New System.Drawing.Point(111, -48)
        Me.Text844.Margin = New System.Windows.Forms.Padding(0)
        Me.Text844.Name = "Text844"
        Me.Text844.Size = New System.Drawing.Size(58, 22)
        Me.Text844.TabIndex = 16470
        Me.Text844.Text = "TextBox1"
        Me.Text844.Visible = False
        '
        'Text843
        '
        Me.Text843.Location = New System.Drawing.Point(103, -56)
        Me.Text843.Margin = New System.Windows.Forms.Padding(0)
        Me.Text843.Name = "Text843"
        Me.Text843.Size = New System.Drawing.Size(58, 22)
        Me.Text843.TabIndex = 16469
        Me.Text843.Text = "TextBox1"
        Me.Text843.Visible = False
        '
        'Text842
        '
        Me.Text842.Location = New System.Drawing.Point(95, -64)
        Me.Text842.Margin = New System.Windows.Forms.Padding(0)
        Me.Text842.Name = "Text842"
        Me.Text842.Size = New System.Drawing.Size(58, 22)
        Me.Text842.TabIndex = 16468
        Me.Text842.Text = "TextBox1"
        Me.Text842.Visible = False
        '
        'Text841
        '
        Me.Text841.Location = New System.Drawing.Point(87, -72)
        Me.Text841.Margin = New System.Windows.Forms.Padding(0)
        Me.Text841.Name = "Text841"
        Me.Text841.Size = New System.Drawing.Size(58, 22)
        Me.Text841.TabIndex = 16467
        Me.Text841.Text = "TextBox1"
        Me.Text841.Visible = False
        '
        'Text840
        '
        Me.Text840.Location = New System.Drawing.Point(79, -80)
        Me.Text840.Margin = New System.Windows.Forms.Padding(0)
        Me.Text840.Name = "Text840"
        Me.Text840.Size = New System.Drawing.Size(58, 22)
        Me.Text840.TabIndex = 16466
        Me.Text840.Text = "TextBox1"
        Me.Text840.Visible = False
        '
        'Text839
        '
        Me.Text839.Location = New System.Drawing.Point(71, -88)
        Me.Text839.Margin = New System.Windows.Forms.Padding(0)
        Me.Text839.Name = "Text839"
        Me.Text839.Size = New System.Drawing.Size(58, 22)
        Me.Text839.TabIndex = 16465
        Me.Text839.Text = "TextBox1"
        Me.Text839.Visible = False
        '
        'Text838
        '
        Me.Text838.Location = New System.Drawing.Point(63, -96)
        Me.Text838.Margin = New System.Windows.Forms.Padding(0)
        Me.Text838.Name = "Text838"
        Me.Text838.Size = New System.Drawing.Size(58, 22)
        Me.Text838.TabIndex = 16464
        Me.Text838.Text = "TextBox1"
        Me.Text838.Visible = False
        '
        'Text837
        '
        Me.Text837.Location = New System.Drawing.Point(55, -104)
        Me.Text837.Margin = New System.Windows.Forms.Padding(0)
        Me.Text837.Name = "Text837"
        Me.Text837.Size = New System.Drawing.Size(58, 22)
        Me.Text837.TabIndex = 16463
        Me.Text837.Text = "TextBox1"
        Me.Text837.Visible = False
        '
        'Text833
        '
        Me.Text833.Location = New System.Drawing.Point(23, -136)
        Me.Text833.Margin = New System.Windows.Forms.Padding(0)
        Me.Text833.Name = "Text833"
        Me.Text833.Size = New System.Drawing.Size(58, 22)
        Me.Text833.TabIndex = 16459
        Me.Text833.Text = "TextBox1"
        Me.Text833.Visible = False
        '
        'Text836
        '
        Me.Text836.Location = New System.Drawing.Point(47, -112)
        Me.Text836.Margin = New System.Windows.Forms.Padding(0)
        Me.Text836.Name = "Text836"
        Me.Text836.Size = New System.Drawing.Size(58, 22)
        Me.Text836.TabIndex = 16462
        Me.Text836.Text = "TextBox1"
        Me.Text836.Visible = False
        '
        'Text835
        '
        Me.Text835.Location = New System.Drawing.Point(39, -120)
        Me.Text835.Margin = New System.Windows.Forms.Padding(0)
        Me.Text835.Name = "Text835"
        Me.Text835.Size = New System.Drawing.Size(58, 22)
        Me.Text835.TabIndex = 16461
        Me.Text835.Text = "TextBox1"
        Me.Text835.Visible = False
        '
        'Text834
        '
        Me.Text834.Location = New System.Drawing.Point(31, -128)
        Me.Text834.Margin = New System.Windows.Forms.Padding(0)
        Me.Text834.Name = "Text834"
        Me.Text834.Size = New System.Drawing.Size(58, 22)
        Me.Text834.TabIndex = 16460
        Me.Text834.Text = "TextBox1"
        Me.Text834.Visible = False
        '
        'Text832
        '
        Me.Text832.Location = New System.Drawing.Point(15, -144)
        Me.Text832.Margin = New System.Windows.Forms.Padding(0)
        Me.Text832.Name = "Text832"
        Me.Text832.Size = New System.Drawing.Size(58, 22)
        Me.Text832.TabIndex = 16458
        Me.Text832.Text = "TextBox1"
        Me.Text832.Visible = False
        '
        'Text831
        '
        Me.Text831.Location = New System.Drawing.Point(736, 579)
        Me.Text831.Margin = New System.Windows.Forms.Padding(0)
        Me.Text831.Name = "Text831"
        Me.Text831.Size = New System.Drawing.Size(58, 22)
        Me.Text831.TabIndex = 16457
        Me.Text831.Text = "TextBox1"
        Me.Text831.Visible = False
        '
        'Text830
        '
        Me.Text830.Location = New System.Drawing.Point(728, 571)
        Me.Text830.Margin = New System.Windows.Forms.Padding(0)
        Me.Text830.Name = "Text830"
        Me.Text830.Size = New System.Drawing.Size(58, 22)
        Me.Text830.TabIndex = 16456
        Me.Text830.Text = "TextBox1"
        Me.Text830.Visible = False
        '
        'Text829
        '
        Me.Text829.Location = New System.Drawing.Point(720, 563)
        Me.Text829.Margin = New System.Windows.Forms.Padding(0)
        Me.Text829.Name = "Text829"
        Me.Text829.Size = New System.Drawing.Size(58, 22)
        Me.Text829.TabIndex = 16455
        Me.Text829.Text = "TextBox1"
        Me.Text829.Visible = False
        '
        'Text828
        '
        Me.Text828.Location = New System.Drawing.Point(712, 555)
        Me.Text828.Margin = New System.Windows.Forms.Padding(0)
        Me.Text828.Name = "Text828"
        Me.Text828.Size = New System.Drawing.Size(58, 22)
        Me.Text828.TabIndex = 16454
        Me.Text828.Text = "TextBox1"
        Me.Text828.Visible = False
        '
        'Text827
        '
        Me.Text827.Location = New System.Drawing.Point(704, 547)
        Me.Text827.Margin = New System.Windows.Forms.Padding(0)
        Me.Text827.Name = "Text827"
        Me.Text827.Size = New System.Drawing.Size(58, 22)
        Me.Text827.TabIndex = 16453
        Me.Text827.Text = "TextBox1"
        Me.Text827.Visible = False
        '
        'Text826
        '
        Me.Text826.Location = New System.Drawing.Point(696, 539)
        Me.Text826.Margin = New System.Windows.Forms.Padding(0)
        Me.Text826.Name = "Text826"
        Me.Text826.Size = New System.Drawing.Size(58, 22)
        Me.Text826.TabIndex = 16452
        Me.Text826.Text = "TextBox1"
        Me.Text826.Visible = False
        '
        'Text825
        '
        Me.Text825.Location = New System.Drawing.Point(688, 531)
        Me.Text825.Margin = New System.Windows.Forms.Padding(0)
        Me.Text825.Name = "Text825"
        Me.Text825.Size = New System.Drawing.Size(58, 22)
        Me.Text825.TabIndex = 16451
        Me.Text825.Text = "TextBox1"
        Me.Text825.Visible = False
        '
        'Text824
        '
        Me.Text824.Location = New System.Drawing.Point(680, 523)
        Me.Text824.Margin = New System.Windows.Forms.Padding(0)
        Me.Text824.Name = "Text824"
        Me.Text824.Size = New System.Drawing.Size(58, 22)
        Me.Text824.TabIndex = 16450
        Me.Text824.Text = "TextBox1"
        Me.Text824.Visible = False
        '
        'Text823
        '
        Me.Text823.Location = New System.Drawing.Point(672, 515)
        Me.Text823.Margin = New System.Windows.Forms.Padding(0)
        Me.Text823.Name = "Text823"
        Me.Text823.Size = New System.Drawing.Size(58, 22)
        Me.Text823.TabIndex = 16449
        Me.Text823.Text = "TextBox1"
        Me.Text823.Visible = False
        '
        'Text822
        '
        Me.Text822.Location = New System.Drawing.Point(664, 507)
        Me.Text822.Margin = New System.Windows.Forms.Padding(0)
        Me.Text822.Name = "Text822"
        Me.Text822.Size = New System.Drawing.Size(58, 22)
        Me.Text822.TabIndex = 16448
        Me.Text822.Text = "TextBox1"
        Me.Text822.Visible = False
        '
        'CmdSameNo1
        '
        Me.CmdSameNo1.Location = New System.Drawing.Point(367, 211)
        Me.CmdSameNo1.Name = "CmdSameNo1"
        Me.CmdSameNo1.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo1.TabIndex = 16447
        Me.CmdSameNo1.Text = "Button1"
        Me.CmdSameNo1.UseVisualStyleBackColor = True
        Me.CmdSameNo1.Visible = False
        '
        'CmdSameNo0
        '
        Me.CmdSameNo0.Location = New System.Drawing.Point(404, 154)
        Me.CmdSameNo0.Name = "CmdSameNo0"
        Me.CmdSameNo0.Size = New System.Drawing.Size(61, 23)
        Me.CmdSameNo0.TabIndex = 16446
        Me.CmdSameNo0.Text = "CmdSameNo0"
        Me.CmdSameNo0.UseVisualStyleBackColor = True
        Me.CmdSameNo0.Visible = False
        '
        'FramDes
        '
        Me.FramDes.Controls.Add(Me.OptDes3)
        Me.FramDes.Controls.Add(Me.OptDes2)
        Me.FramDes.Controls.Add(Me.OptDes1)
        Me.FramDes.Controls.Add(Me.OptDes0)
        Me.FramDes.Location = New System.Drawing.Point(26, 50)
        Me.FramDes.Margin = New System.Windows.Forms.Padding(0)
        Me.FramDes.Name = "FramDes"
        Me.FramDes.Padding = New System.Windows.Forms.Padding(0)
        Me.FramDes.Size = New System.Drawing.Size(91, 50)
        Me.FramDes.TabIndex = 15796
        Me.FramDes.TabStop = False
        Me.FramDes.Text = "FramDes"
        Me.FramDes.Visible = False
        '
        'Cmd23
        '
        Me.Cmd23.Location = New System.Drawing.Point(380, 222)
        Me.Cmd23.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd23.Name = "Cmd23"
        Me.Cmd23.Size = New System.Drawing.Size(51, 20)
        Me.Cmd23.TabIndex = 16393
        Me.Cmd23.Text = "Button1"
        Me.Cmd23.UseVisualStyleBackColor = True
        Me.Cmd23.Visible = False
        '
        'Cmd22
        '
        Me.Cmd22.Location = New System.Drawing.Point(372, 214)
        Me.Cmd22.Margin = New System.Windows.Forms.Padding(0)
        Me.Cmd22.Name = "Cmd22"
        Me.Cmd22.Size = New System.Drawing.Size(51, 20)
        Me.Cmd22.TabIndex = 16392
        Me.Cmd22.Text = "Button1"
        Me.Cmd22.UseVisualStyleBackColor = True
    End Sub
End Class
